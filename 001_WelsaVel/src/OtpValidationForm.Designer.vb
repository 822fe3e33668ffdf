<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OtpValidationForm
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
        Me.components = New System.ComponentModel.Container()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.BtnCloseSMS = New WavesButton()
        Me.lblCommand = New System.Windows.Forms.Label()
        Me.BtnResendSMS = New WavesButton()
        Me.BtnSMSContinue = New WavesButton()
        Me.txtSure = New System.Windows.Forms.TextBox()
        Me.BtnTryAnotherNotification = New WavesButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelWOTP = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.Label4 = New GalsaNo()
        Me.BtnCLoseNotifi = New WavesButton()
        Me.Label2 = New GalsaNo()
        Me.BtnResendNotification = New WavesButton()
        Me.BtnNotificationContinue = New WavesButton()
        Me.BtnTryAnotherSMS = New WavesButton()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelWOTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(500, 30)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "VERIFICATION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.BtnCloseSMS)
        Me.panelMain.Controls.Add(Me.lblCommand)
        Me.panelMain.Controls.Add(Me.BtnResendSMS)
        Me.panelMain.Controls.Add(Me.BtnSMSContinue)
        Me.panelMain.Controls.Add(Me.txtSure)
        Me.panelMain.Controls.Add(Me.BtnTryAnotherNotification)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Location = New System.Drawing.Point(0, 31)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(500, 469)
        Me.panelMain.TabIndex = 2
        Me.panelMain.Visible = False
        '
        'BtnCloseSMS
        '
        Me.BtnCloseSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCloseSMS.BackColor = System.Drawing.Color.White
        Me.BtnCloseSMS.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnCloseSMS.BorderRadius = 20
        Me.BtnCloseSMS.BorderSize = 0
        Me.BtnCloseSMS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCloseSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCloseSMS.ForeColor = System.Drawing.Color.Blue
        Me.BtnCloseSMS.Location = New System.Drawing.Point(152, 426)
        Me.BtnCloseSMS.Name = "BtnCloseSMS"
        Me.BtnCloseSMS.Size = New System.Drawing.Size(142, 37)
        Me.BtnCloseSMS.TabIndex = 5
        Me.BtnCloseSMS.Text = "CLose"
        Me.BtnCloseSMS.UseVisualStyleBackColor = False
        '
        'lblCommand
        '
        Me.lblCommand.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCommand.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommand.Location = New System.Drawing.Point(-41, 178)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.Size = New System.Drawing.Size(581, 75)
        Me.lblCommand.TabIndex = 2
        Me.lblCommand.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnResendSMS
        '
        Me.BtnResendSMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnResendSMS.BackColor = System.Drawing.Color.White
        Me.BtnResendSMS.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnResendSMS.BorderRadius = 20
        Me.BtnResendSMS.BorderSize = 0
        Me.BtnResendSMS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnResendSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnResendSMS.ForeColor = System.Drawing.Color.Blue
        Me.BtnResendSMS.Location = New System.Drawing.Point(190, 427)
        Me.BtnResendSMS.Name = "BtnResendSMS"
        Me.BtnResendSMS.Size = New System.Drawing.Size(157, 37)
        Me.BtnResendSMS.TabIndex = 2
        Me.BtnResendSMS.Text = "Resend SMS"
        Me.BtnResendSMS.UseVisualStyleBackColor = False
        '
        'BtnSMSContinue
        '
        Me.BtnSMSContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSMSContinue.BackColor = System.Drawing.Color.White
        Me.BtnSMSContinue.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnSMSContinue.BorderRadius = 20
        Me.BtnSMSContinue.BorderSize = 0
        Me.BtnSMSContinue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSMSContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSMSContinue.ForeColor = System.Drawing.Color.Blue
        Me.BtnSMSContinue.Location = New System.Drawing.Point(353, 427)
        Me.BtnSMSContinue.Name = "BtnSMSContinue"
        Me.BtnSMSContinue.Size = New System.Drawing.Size(142, 37)
        Me.BtnSMSContinue.TabIndex = 3
        Me.BtnSMSContinue.Text = "Continue"
        Me.BtnSMSContinue.UseVisualStyleBackColor = False
        '
        'txtSure
        '
        Me.txtSure.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSure.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSure.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSure.ForeColor = System.Drawing.Color.Blue
        Me.txtSure.Location = New System.Drawing.Point(131, 265)
        Me.txtSure.Name = "txtSure"
        Me.txtSure.Size = New System.Drawing.Size(387, 24)
        Me.txtSure.TabIndex = 1
        '
        'BtnTryAnotherNotification
        '
        Me.BtnTryAnotherNotification.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnTryAnotherNotification.BackColor = System.Drawing.Color.White
        Me.BtnTryAnotherNotification.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnTryAnotherNotification.BorderRadius = 20
        Me.BtnTryAnotherNotification.BorderSize = 0
        Me.BtnTryAnotherNotification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTryAnotherNotification.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTryAnotherNotification.ForeColor = System.Drawing.Color.Blue
        Me.BtnTryAnotherNotification.Location = New System.Drawing.Point(4, 427)
        Me.BtnTryAnotherNotification.Name = "BtnTryAnotherNotification"
        Me.BtnTryAnotherNotification.Size = New System.Drawing.Size(142, 37)
        Me.BtnTryAnotherNotification.TabIndex = 4
        Me.BtnTryAnotherNotification.Text = "Try Another Way"
        Me.BtnTryAnotherNotification.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-32, 265)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TYPE  OTP  :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelProgress
        '
        Me.PanelProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelProgress.Controls.Add(Me.PictureBox1)
        Me.PanelProgress.Location = New System.Drawing.Point(0, 30)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(500, 470)
        Me.PanelProgress.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.lg_azure_round_loader
        Me.PictureBox1.Location = New System.Drawing.Point(190, 181)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 107)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'panelWOTP
        '
        Me.panelWOTP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelWOTP.BackColor = System.Drawing.Color.White
        Me.panelWOTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWOTP.Controls.Add(Me.Label6)
        Me.panelWOTP.Controls.Add(Me.Label3)
        Me.panelWOTP.Controls.Add(Me.LblMessage)
        Me.panelWOTP.Controls.Add(Me.Label4)
        Me.panelWOTP.Controls.Add(Me.BtnCLoseNotifi)
        Me.panelWOTP.Controls.Add(Me.Label2)
        Me.panelWOTP.Controls.Add(Me.BtnResendNotification)
        Me.panelWOTP.Controls.Add(Me.BtnNotificationContinue)
        Me.panelWOTP.Controls.Add(Me.BtnTryAnotherSMS)
        Me.panelWOTP.Location = New System.Drawing.Point(0, 31)
        Me.panelWOTP.Name = "panelWOTP"
        Me.panelWOTP.Size = New System.Drawing.Size(500, 469)
        Me.panelWOTP.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.Font = New System.Drawing.Font("Calibri Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(-134, 309)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(766, 85)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Check your Android Phone" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Having WelsaVel App"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.Font = New System.Drawing.Font("Calibri", 25.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-134, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(766, 67)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Device Changed"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMessage
        '
        Me.LblMessage.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblMessage.Font = New System.Drawing.Font("Calibri Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.ForeColor = System.Drawing.Color.Black
        Me.LblMessage.Location = New System.Drawing.Point(-134, 102)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(766, 131)
        Me.LblMessage.TabIndex = 6
        Me.LblMessage.Text = "This help to show that this license" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Realy belongs to you"
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.Label4.BorderRadius = 20
        Me.Label4.BorderSize = 0
        Me.Label4.Font = New System.Drawing.Font("Calibri Light", 28.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(279, 248)
        Me.Label4.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 57)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "No"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCLoseNotifi
        '
        Me.BtnCLoseNotifi.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnCLoseNotifi.BackColor = System.Drawing.Color.LightGray
        Me.BtnCLoseNotifi.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnCLoseNotifi.BorderRadius = 20
        Me.BtnCLoseNotifi.BorderSize = 0
        Me.BtnCLoseNotifi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCLoseNotifi.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCLoseNotifi.ForeColor = System.Drawing.Color.Black
        Me.BtnCLoseNotifi.Location = New System.Drawing.Point(129, 419)
        Me.BtnCLoseNotifi.Name = "BtnCLoseNotifi"
        Me.BtnCLoseNotifi.Size = New System.Drawing.Size(117, 37)
        Me.BtnCLoseNotifi.TabIndex = 3
        Me.BtnCLoseNotifi.Text = "Close"
        Me.BtnCLoseNotifi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.Label2.BorderRadius = 20
        Me.Label2.BorderSize = 0
        Me.Label2.Font = New System.Drawing.Font("Calibri Light", 28.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(137, 248)
        Me.Label2.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 57)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Yes"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnResendNotification
        '
        Me.BtnResendNotification.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnResendNotification.BackColor = System.Drawing.Color.LightGray
        Me.BtnResendNotification.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnResendNotification.BorderRadius = 20
        Me.BtnResendNotification.BorderSize = 0
        Me.BtnResendNotification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnResendNotification.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnResendNotification.ForeColor = System.Drawing.Color.Black
        Me.BtnResendNotification.Location = New System.Drawing.Point(253, 419)
        Me.BtnResendNotification.Name = "BtnResendNotification"
        Me.BtnResendNotification.Size = New System.Drawing.Size(117, 37)
        Me.BtnResendNotification.TabIndex = 1
        Me.BtnResendNotification.Text = "Resend"
        Me.BtnResendNotification.UseVisualStyleBackColor = False
        '
        'BtnNotificationContinue
        '
        Me.BtnNotificationContinue.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnNotificationContinue.BackColor = System.Drawing.Color.LightGray
        Me.BtnNotificationContinue.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnNotificationContinue.BorderRadius = 20
        Me.BtnNotificationContinue.BorderSize = 0
        Me.BtnNotificationContinue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNotificationContinue.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNotificationContinue.ForeColor = System.Drawing.Color.Black
        Me.BtnNotificationContinue.Location = New System.Drawing.Point(377, 419)
        Me.BtnNotificationContinue.Name = "BtnNotificationContinue"
        Me.BtnNotificationContinue.Size = New System.Drawing.Size(117, 37)
        Me.BtnNotificationContinue.TabIndex = 1
        Me.BtnNotificationContinue.Text = "Continue"
        Me.BtnNotificationContinue.UseVisualStyleBackColor = False
        '
        'BtnTryAnotherSMS
        '
        Me.BtnTryAnotherSMS.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnTryAnotherSMS.BackColor = System.Drawing.Color.LightGray
        Me.BtnTryAnotherSMS.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnTryAnotherSMS.BorderRadius = 20
        Me.BtnTryAnotherSMS.BorderSize = 0
        Me.BtnTryAnotherSMS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTryAnotherSMS.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTryAnotherSMS.ForeColor = System.Drawing.Color.Black
        Me.BtnTryAnotherSMS.Location = New System.Drawing.Point(5, 419)
        Me.BtnTryAnotherSMS.Name = "BtnTryAnotherSMS"
        Me.BtnTryAnotherSMS.Size = New System.Drawing.Size(117, 37)
        Me.BtnTryAnotherSMS.TabIndex = 1
        Me.BtnTryAnotherSMS.Text = "Try Another"
        Me.BtnTryAnotherSMS.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'lblComputerName
        '
        Me.lblComputerName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComputerName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblComputerName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerName.ForeColor = System.Drawing.Color.White
        Me.lblComputerName.Location = New System.Drawing.Point(1, 0)
        Me.lblComputerName.Name = "lblComputerName"
        Me.lblComputerName.Size = New System.Drawing.Size(498, 30)
        Me.lblComputerName.TabIndex = 6
        Me.lblComputerName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OtpValidationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(500, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblComputerName)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelWOTP)
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OtpValidationForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.PanelProgress.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelWOTP.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents panelMain As Panel
    Friend WithEvents lblCommand As Label
    Friend WithEvents txtSure As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents panelWOTP As Panel
    Friend WithEvents BtnNotificationContinue As WavesButton
    Friend WithEvents BtnTryAnotherSMS As WavesButton
    Friend WithEvents BtnResendNotification As WavesButton
    Friend WithEvents Label2 As GalsaNo
    Friend WithEvents BtnResendSMS As WavesButton
    Friend WithEvents BtnSMSContinue As WavesButton
    Friend WithEvents BtnTryAnotherNotification As WavesButton
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BtnCLoseNotifi As WavesButton
    Friend WithEvents BtnCloseSMS As WavesButton
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblComputerName As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents LblMessage As Label
    Friend WithEvents Label4 As GalsaNo
End Class
