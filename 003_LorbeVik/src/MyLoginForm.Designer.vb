<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyLoginForm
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
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.PbProgress = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictNumClear = New System.Windows.Forms.PictureBox()
        Me.PictNum6 = New System.Windows.Forms.PictureBox()
        Me.PictNumDec = New System.Windows.Forms.PictureBox()
        Me.PictNum0 = New System.Windows.Forms.PictureBox()
        Me.PictNum5 = New System.Windows.Forms.PictureBox()
        Me.PictNum9 = New System.Windows.Forms.PictureBox()
        Me.PictNum4 = New System.Windows.Forms.PictureBox()
        Me.PictNum8 = New System.Windows.Forms.PictureBox()
        Me.PictNumEnter = New System.Windows.Forms.PictureBox()
        Me.PictNumBack = New System.Windows.Forms.PictureBox()
        Me.PictNum3 = New System.Windows.Forms.PictureBox()
        Me.PictNum7 = New System.Windows.Forms.PictureBox()
        Me.PictNum2 = New System.Windows.Forms.PictureBox()
        Me.PictNum1 = New System.Windows.Forms.PictureBox()
        Me.LblSupport = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel_Login = New System.Windows.Forms.Panel()
        Me.PbEye = New System.Windows.Forms.PictureBox()
        Me.PbError = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblContinue = New System.Windows.Forms.Label()
        Me.LblSignIn = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        Me.TxtInput = New System.Windows.Forms.TextBox()
        Me.PbInput = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelProgress.SuspendLayout()
        CType(Me.PbProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Login.SuspendLayout()
        CType(Me.PbEye, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelProgress
        '
        Me.PanelProgress.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PanelProgress.Controls.Add(Me.PbProgress)
        Me.PanelProgress.Location = New System.Drawing.Point(627, 127)
        Me.PanelProgress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(589, 463)
        Me.PanelProgress.TabIndex = 1
        Me.PanelProgress.Visible = False
        '
        'PbProgress
        '
        Me.PbProgress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbProgress.Image = My.Resources.Resources.lg_azure_round_loader
        Me.PbProgress.Location = New System.Drawing.Point(4, 139)
        Me.PbProgress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PbProgress.Name = "PbProgress"
        Me.PbProgress.Size = New System.Drawing.Size(583, 299)
        Me.PbProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbProgress.TabIndex = 0
        Me.PbProgress.TabStop = False
        '
        'BackgroundWorker1
        '
        '
        'Panel5
        '
        Me.Panel5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.PictNumClear)
        Me.Panel5.Controls.Add(Me.PictNum6)
        Me.Panel5.Controls.Add(Me.PictNumDec)
        Me.Panel5.Controls.Add(Me.PictNum0)
        Me.Panel5.Controls.Add(Me.PictNum5)
        Me.Panel5.Controls.Add(Me.PictNum9)
        Me.Panel5.Controls.Add(Me.PictNum4)
        Me.Panel5.Controls.Add(Me.PictNum8)
        Me.Panel5.Controls.Add(Me.PictNumEnter)
        Me.Panel5.Controls.Add(Me.PictNumBack)
        Me.Panel5.Controls.Add(Me.PictNum3)
        Me.Panel5.Controls.Add(Me.PictNum7)
        Me.Panel5.Controls.Add(Me.PictNum2)
        Me.Panel5.Controls.Add(Me.PictNum1)
        Me.Panel5.Location = New System.Drawing.Point(648, 596)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(547, 338)
        Me.Panel5.TabIndex = 8
        '
        'PictNumClear
        '
        Me.PictNumClear.Image = My.Resources.Resources.buttonC
        Me.PictNumClear.Location = New System.Drawing.Point(243, 254)
        Me.PictNumClear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNumClear.Name = "PictNumClear"
        Me.PictNumClear.Size = New System.Drawing.Size(88, 76)
        Me.PictNumClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumClear.TabIndex = 3
        Me.PictNumClear.TabStop = False
        '
        'PictNum6
        '
        Me.PictNum6.Image = My.Resources.Resources.button6
        Me.PictNum6.Location = New System.Drawing.Point(243, 89)
        Me.PictNum6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum6.Name = "PictNum6"
        Me.PictNum6.Size = New System.Drawing.Size(88, 76)
        Me.PictNum6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum6.TabIndex = 3
        Me.PictNum6.TabStop = False
        '
        'PictNumDec
        '
        Me.PictNumDec.Image = My.Resources.Resources.buttondot
        Me.PictNumDec.Location = New System.Drawing.Point(125, 254)
        Me.PictNumDec.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNumDec.Name = "PictNumDec"
        Me.PictNumDec.Size = New System.Drawing.Size(88, 76)
        Me.PictNumDec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumDec.TabIndex = 3
        Me.PictNumDec.TabStop = False
        '
        'PictNum0
        '
        Me.PictNum0.Image = My.Resources.Resources.button0
        Me.PictNum0.Location = New System.Drawing.Point(8, 254)
        Me.PictNum0.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum0.Name = "PictNum0"
        Me.PictNum0.Size = New System.Drawing.Size(88, 76)
        Me.PictNum0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum0.TabIndex = 3
        Me.PictNum0.TabStop = False
        '
        'PictNum5
        '
        Me.PictNum5.Image = My.Resources.Resources.button5
        Me.PictNum5.Location = New System.Drawing.Point(125, 89)
        Me.PictNum5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum5.Name = "PictNum5"
        Me.PictNum5.Size = New System.Drawing.Size(88, 76)
        Me.PictNum5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum5.TabIndex = 3
        Me.PictNum5.TabStop = False
        '
        'PictNum9
        '
        Me.PictNum9.Image = My.Resources.Resources.button9
        Me.PictNum9.Location = New System.Drawing.Point(243, 171)
        Me.PictNum9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum9.Name = "PictNum9"
        Me.PictNum9.Size = New System.Drawing.Size(88, 76)
        Me.PictNum9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum9.TabIndex = 2
        Me.PictNum9.TabStop = False
        '
        'PictNum4
        '
        Me.PictNum4.Image = My.Resources.Resources.button4
        Me.PictNum4.Location = New System.Drawing.Point(8, 89)
        Me.PictNum4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum4.Name = "PictNum4"
        Me.PictNum4.Size = New System.Drawing.Size(88, 76)
        Me.PictNum4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum4.TabIndex = 3
        Me.PictNum4.TabStop = False
        '
        'PictNum8
        '
        Me.PictNum8.Image = My.Resources.Resources.button8
        Me.PictNum8.Location = New System.Drawing.Point(125, 171)
        Me.PictNum8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum8.Name = "PictNum8"
        Me.PictNum8.Size = New System.Drawing.Size(88, 76)
        Me.PictNum8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum8.TabIndex = 1
        Me.PictNum8.TabStop = False
        '
        'PictNumEnter
        '
        Me.PictNumEnter.Image = My.Resources.Resources.buttonEnter
        Me.PictNumEnter.Location = New System.Drawing.Point(360, 171)
        Me.PictNumEnter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNumEnter.Name = "PictNumEnter"
        Me.PictNumEnter.Size = New System.Drawing.Size(175, 160)
        Me.PictNumEnter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumEnter.TabIndex = 2
        Me.PictNumEnter.TabStop = False
        '
        'PictNumBack
        '
        Me.PictNumBack.Image = My.Resources.Resources.buttonBack
        Me.PictNumBack.Location = New System.Drawing.Point(360, 6)
        Me.PictNumBack.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNumBack.Name = "PictNumBack"
        Me.PictNumBack.Size = New System.Drawing.Size(175, 160)
        Me.PictNumBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumBack.TabIndex = 2
        Me.PictNumBack.TabStop = False
        '
        'PictNum3
        '
        Me.PictNum3.Image = My.Resources.Resources.button3
        Me.PictNum3.Location = New System.Drawing.Point(243, 6)
        Me.PictNum3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum3.Name = "PictNum3"
        Me.PictNum3.Size = New System.Drawing.Size(88, 76)
        Me.PictNum3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum3.TabIndex = 2
        Me.PictNum3.TabStop = False
        '
        'PictNum7
        '
        Me.PictNum7.Image = My.Resources.Resources.button7
        Me.PictNum7.Location = New System.Drawing.Point(8, 171)
        Me.PictNum7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum7.Name = "PictNum7"
        Me.PictNum7.Size = New System.Drawing.Size(88, 76)
        Me.PictNum7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum7.TabIndex = 0
        Me.PictNum7.TabStop = False
        '
        'PictNum2
        '
        Me.PictNum2.Image = My.Resources.Resources.button2
        Me.PictNum2.Location = New System.Drawing.Point(125, 6)
        Me.PictNum2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum2.Name = "PictNum2"
        Me.PictNum2.Size = New System.Drawing.Size(88, 76)
        Me.PictNum2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum2.TabIndex = 1
        Me.PictNum2.TabStop = False
        '
        'PictNum1
        '
        Me.PictNum1.Image = My.Resources.Resources.button1
        Me.PictNum1.Location = New System.Drawing.Point(8, 6)
        Me.PictNum1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictNum1.Name = "PictNum1"
        Me.PictNum1.Size = New System.Drawing.Size(88, 76)
        Me.PictNum1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum1.TabIndex = 0
        Me.PictNum1.TabStop = False
        '
        'LblSupport
        '
        Me.LblSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSupport.BackColor = System.Drawing.Color.Blue
        Me.LblSupport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSupport.ForeColor = System.Drawing.Color.White
        Me.LblSupport.Location = New System.Drawing.Point(1179, 892)
        Me.LblSupport.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSupport.Name = "LblSupport"
        Me.LblSupport.Size = New System.Drawing.Size(165, 32)
        Me.LblSupport.TabIndex = 9
        Me.LblSupport.Text = "Online Support"
        Me.LblSupport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.WavesLogo_FMCGONLY
        Me.PictureBox1.Location = New System.Drawing.Point(45, 257)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(541, 421)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'Panel_Login
        '
        Me.Panel_Login.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Panel_Login.BackColor = System.Drawing.Color.White
        Me.Panel_Login.BackgroundImage = My.Resources.Resources.backframe
        Me.Panel_Login.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_Login.Controls.Add(Me.PbEye)
        Me.Panel_Login.Controls.Add(Me.PbError)
        Me.Panel_Login.Controls.Add(Me.Label3)
        Me.Panel_Login.Controls.Add(Me.LblContinue)
        Me.Panel_Login.Controls.Add(Me.LblSignIn)
        Me.Panel_Login.Controls.Add(Me.OK)
        Me.Panel_Login.Controls.Add(Me.TxtInput)
        Me.Panel_Login.Controls.Add(Me.PbInput)
        Me.Panel_Login.Location = New System.Drawing.Point(627, 127)
        Me.Panel_Login.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel_Login.Name = "Panel_Login"
        Me.Panel_Login.Size = New System.Drawing.Size(589, 463)
        Me.Panel_Login.TabIndex = 0
        '
        'PbEye
        '
        Me.PbEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbEye.Image = My.Resources.Resources.eyeshow
        Me.PbEye.Location = New System.Drawing.Point(467, 223)
        Me.PbEye.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PbEye.Name = "PbEye"
        Me.PbEye.Size = New System.Drawing.Size(59, 50)
        Me.PbEye.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbEye.TabIndex = 22
        Me.PbEye.TabStop = False
        Me.PbEye.Visible = False
        '
        'PbError
        '
        Me.PbError.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbError.Image = My.Resources.Resources._error
        Me.PbError.Location = New System.Drawing.Point(51, 289)
        Me.PbError.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PbError.Name = "PbError"
        Me.PbError.Size = New System.Drawing.Size(31, 28)
        Me.PbError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbError.TabIndex = 21
        Me.PbError.TabStop = False
        Me.PbError.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(81, 293)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(460, 21)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Couldn't find your Waves Account"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'LblContinue
        '
        Me.LblContinue.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblContinue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblContinue.Location = New System.Drawing.Point(43, 102)
        Me.LblContinue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblContinue.Name = "LblContinue"
        Me.LblContinue.Size = New System.Drawing.Size(505, 27)
        Me.LblContinue.TabIndex = 18
        Me.LblContinue.Text = "to continue"
        Me.LblContinue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSignIn
        '
        Me.LblSignIn.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSignIn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblSignIn.Location = New System.Drawing.Point(43, 31)
        Me.LblSignIn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSignIn.Name = "LblSignIn"
        Me.LblSignIn.Size = New System.Drawing.Size(505, 69)
        Me.LblSignIn.TabIndex = 17
        Me.LblSignIn.Text = "Sign in"
        Me.LblSignIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.Color.White
        Me.OK.BackgroundImage = My.Resources.Resources._Next
        Me.OK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.Location = New System.Drawing.Point(409, 395)
        Me.OK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(135, 53)
        Me.OK.TabIndex = 2
        Me.OK.UseVisualStyleBackColor = False
        '
        'TxtInput
        '
        Me.TxtInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtInput.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtInput.ForeColor = System.Drawing.Color.Gray
        Me.TxtInput.Location = New System.Drawing.Point(65, 234)
        Me.TxtInput.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtInput.Name = "TxtInput"
        Me.TxtInput.Size = New System.Drawing.Size(380, 31)
        Me.TxtInput.TabIndex = 0
        '
        'PbInput
        '
        Me.PbInput.Image = My.Resources.Resources.User_name_blue
        Me.PbInput.Location = New System.Drawing.Point(47, 203)
        Me.PbInput.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PbInput.Name = "PbInput"
        Me.PbInput.Size = New System.Drawing.Size(497, 86)
        Me.PbInput.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbInput.TabIndex = 16
        Me.PbInput.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(1360, 87)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "WAVES Smart ERP"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MyLoginForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1360, 935)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.LblSupport)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel_Login)
        Me.Controls.Add(Me.PanelProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "MyLoginForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelProgress.ResumeLayout(False)
        CType(Me.PbProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Login.ResumeLayout(False)
        Me.Panel_Login.PerformLayout()
        CType(Me.PbEye, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel_Login As Panel
    Friend WithEvents TxtInput As TextBox
    Friend WithEvents OK As Button
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents PbProgress As PictureBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictNumClear As PictureBox
    Friend WithEvents PictNum6 As PictureBox
    Friend WithEvents PictNumDec As PictureBox
    Friend WithEvents PictNum0 As PictureBox
    Friend WithEvents PictNum5 As PictureBox
    Friend WithEvents PictNum9 As PictureBox
    Friend WithEvents PictNum4 As PictureBox
    Friend WithEvents PictNum8 As PictureBox
    Friend WithEvents PictNumEnter As PictureBox
    Friend WithEvents PictNumBack As PictureBox
    Friend WithEvents PictNum3 As PictureBox
    Friend WithEvents PictNum7 As PictureBox
    Friend WithEvents PictNum2 As PictureBox
    Friend WithEvents PictNum1 As PictureBox
    Friend WithEvents LblSupport As Label
    Public WithEvents PbEye As PictureBox
    Public WithEvents PbError As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents LblContinue As Label
    Friend WithEvents LblSignIn As Label
    Friend WithEvents PbInput As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Public WithEvents Label1 As Label
End Class
