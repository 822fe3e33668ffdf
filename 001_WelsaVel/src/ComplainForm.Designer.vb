<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComplainForm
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
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtQuery1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelAsign = New System.Windows.Forms.Panel()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMr = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.panelAsignTo = New System.Windows.Forms.Panel()
        Me.panelMain.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelAsignTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.linkEmail)
        Me.panelMain.Controls.Add(Me.linkSms)
        Me.panelMain.Controls.Add(Me.txtEmail)
        Me.panelMain.Controls.Add(Me.Label19)
        Me.panelMain.Controls.Add(Me.txtPhone)
        Me.panelMain.Controls.Add(Me.txtMobile)
        Me.panelMain.Controls.Add(Me.Label2)
        Me.panelMain.Controls.Add(Me.Label18)
        Me.panelMain.Controls.Add(Me.txtQuery1)
        Me.panelMain.Controls.Add(Me.Label17)
        Me.panelMain.Controls.Add(Me.txtCname)
        Me.panelMain.Controls.Add(Me.Label6)
        Me.panelMain.Location = New System.Drawing.Point(2, 30)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(889, 194)
        Me.panelMain.TabIndex = 0
        '
        'linkEmail
        '
        Me.linkEmail.AutoSize = True
        Me.linkEmail.Location = New System.Drawing.Point(757, 109)
        Me.linkEmail.Name = "linkEmail"
        Me.linkEmail.Size = New System.Drawing.Size(131, 21)
        Me.linkEmail.TabIndex = 41
        Me.linkEmail.TabStop = True
        Me.linkEmail.Text = "Send E-Mail"
        '
        'linkSms
        '
        Me.linkSms.AutoSize = True
        Me.linkSms.Location = New System.Drawing.Point(757, 51)
        Me.linkSms.Name = "linkSms"
        Me.linkSms.Size = New System.Drawing.Size(98, 21)
        Me.linkSms.TabIndex = 40
        Me.linkSms.TabStop = True
        Me.linkSms.Text = "Send SMS"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Blue
        Me.txtEmail.Location = New System.Drawing.Point(192, 114)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(535, 22)
        Me.txtEmail.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(11, 114)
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
        Me.txtPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.ForeColor = System.Drawing.Color.Blue
        Me.txtPhone.Location = New System.Drawing.Point(192, 83)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(202, 22)
        Me.txtPhone.TabIndex = 2
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.Blue
        Me.txtMobile.Location = New System.Drawing.Point(192, 52)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(202, 22)
        Me.txtMobile.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 22)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Alter. Mobile :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(11, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 22)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Mobile        :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQuery1
        '
        Me.txtQuery1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuery1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuery1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery1.ForeColor = System.Drawing.Color.Blue
        Me.txtQuery1.Location = New System.Drawing.Point(192, 145)
        Me.txtQuery1.Name = "txtQuery1"
        Me.txtQuery1.Size = New System.Drawing.Size(654, 22)
        Me.txtQuery1.TabIndex = 4
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(11, 145)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(175, 22)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Complain      :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCname
        '
        Me.txtCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCname.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCname.ForeColor = System.Drawing.Color.Blue
        Me.txtCname.Location = New System.Drawing.Point(192, 21)
        Me.txtCname.Name = "txtCname"
        Me.txtCname.ReadOnly = True
        Me.txtCname.Size = New System.Drawing.Size(654, 22)
        Me.txtCname.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(11, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 22)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Customer Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg)
        Me.panelMessage.Controls.Add(Me.Label56)
        Me.panelMessage.Location = New System.Drawing.Point(784, 190)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(256, 119)
        Me.panelMessage.TabIndex = 90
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
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(799, 66)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 88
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
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Red
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Label57)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Location = New System.Drawing.Point(683, 313)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(270, 119)
        Me.panelPrint.TabIndex = 91
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.btnView.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(21, 54)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(102, 38)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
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
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label58)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(784, 53)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 89
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(981, 30)
        Me.lblTitle.TabIndex = 87
        Me.lblTitle.Text = "CREATE TICKET"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAsign
        '
        Me.panelAsign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAsign.Location = New System.Drawing.Point(2, 223)
        Me.panelAsign.Name = "panelAsign"
        Me.panelAsign.Size = New System.Drawing.Size(889, 174)
        Me.panelAsign.TabIndex = 92
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(192, 72)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(654, 22)
        Me.txtRemark.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 22)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Remark        :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMr
        '
        Me.txtMr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMr.ForeColor = System.Drawing.Color.Blue
        Me.txtMr.Location = New System.Drawing.Point(192, 41)
        Me.txtMr.Name = "txtMr"
        Me.txtMr.ReadOnly = True
        Me.txtMr.Size = New System.Drawing.Size(654, 22)
        Me.txtMr.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(11, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(175, 22)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Asign To      :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(192, 10)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(132, 22)
        Me.txtStatus.TabIndex = 0
        Me.txtStatus.Text = "ACTIVE"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(11, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 22)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Status        :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAsignTo
        '
        Me.panelAsignTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAsignTo.Controls.Add(Me.txtRemark)
        Me.panelAsignTo.Controls.Add(Me.Label4)
        Me.panelAsignTo.Controls.Add(Me.txtMr)
        Me.panelAsignTo.Controls.Add(Me.Label5)
        Me.panelAsignTo.Controls.Add(Me.txtStatus)
        Me.panelAsignTo.Controls.Add(Me.Label12)
        Me.panelAsignTo.Location = New System.Drawing.Point(2, 223)
        Me.panelAsignTo.Name = "panelAsignTo"
        Me.panelAsignTo.Size = New System.Drawing.Size(889, 174)
        Me.panelAsignTo.TabIndex = 1
        '
        'ComplainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(981, 533)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelAsignTo)
        Me.Controls.Add(Me.panelMain)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "ComplainForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelMessage.ResumeLayout(False)
        Me.panelPrint.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelAsignTo.ResumeLayout(False)
        Me.panelAsignTo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents linkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents linkSms As System.Windows.Forms.LinkLabel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtQuery1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCname As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents panelPrint As System.Windows.Forms.Panel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelAsign As System.Windows.Forms.Panel
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents panelAsignTo As System.Windows.Forms.Panel
End Class
