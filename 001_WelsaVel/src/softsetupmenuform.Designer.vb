<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
  Partial Class softsetupmenuform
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
  Public WithEvents btnQuit As System.Windows.Forms.Button
  Public WithEvents btnNo As System.Windows.Forms.Button
  Public WithEvents btnSave As System.Windows.Forms.Button
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents frmSave As System.Windows.Forms.Panel
  Public WithEvents btnEmailSTP As System.Windows.Forms.Button
  Public WithEvents btnSmsSTP As System.Windows.Forms.Button
  Public WithEvents btnVatSTP As System.Windows.Forms.Button
  Public WithEvents btnRefSTP As System.Windows.Forms.Button
  Public WithEvents btnTransactionSTP As System.Windows.Forms.Button
  Public WithEvents btnCalculationSTP As System.Windows.Forms.Button
  Public WithEvents btnAccountSTP As System.Windows.Forms.Button
  Public WithEvents frmMain As System.Windows.Forms.Panel
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.frmSave = New System.Windows.Forms.Panel()
    Me.btnQuit = New System.Windows.Forms.Button()
    Me.btnNo = New System.Windows.Forms.Button()
    Me.btnSave = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.frmMain = New System.Windows.Forms.Panel()
    Me.btnSerch = New System.Windows.Forms.Button()
    Me.btnGlobal = New System.Windows.Forms.Button()
    Me.btnHospitalSetup = New System.Windows.Forms.Button()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.btnExcise = New System.Windows.Forms.Button()
    Me.btnGeneralSTP = New System.Windows.Forms.Button()
    Me.btnJobCardSTP = New System.Windows.Forms.Button()
    Me.btnEmailSTP = New System.Windows.Forms.Button()
    Me.btnSmsSTP = New System.Windows.Forms.Button()
    Me.btnGSTsetups = New System.Windows.Forms.Button()
    Me.btnVatSTP = New System.Windows.Forms.Button()
    Me.btnRefSTP = New System.Windows.Forms.Button()
    Me.btnTransactionSTP = New System.Windows.Forms.Button()
    Me.btnCalculationSTP = New System.Windows.Forms.Button()
    Me.btnAccountSTP = New System.Windows.Forms.Button()
    Me.frmSave.SuspendLayout()
    Me.frmMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'frmSave
    '
    Me.frmSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
    Me.frmSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.frmSave.Controls.Add(Me.btnQuit)
    Me.frmSave.Controls.Add(Me.btnNo)
    Me.frmSave.Controls.Add(Me.btnSave)
    Me.frmSave.Controls.Add(Me.Label1)
    Me.frmSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.frmSave.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.frmSave.ForeColor = System.Drawing.SystemColors.ControlText
    Me.frmSave.Location = New System.Drawing.Point(332, 12)
    Me.frmSave.Name = "frmSave"
    Me.frmSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.frmSave.Size = New System.Drawing.Size(240, 90)
    Me.frmSave.TabIndex = 1
    Me.frmSave.Text = "Frame1"
    '
    'btnQuit
    '
    Me.btnQuit.BackColor = System.Drawing.Color.Azure
    Me.btnQuit.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnQuit.ForeColor = System.Drawing.Color.Navy
    Me.btnQuit.Location = New System.Drawing.Point(162, 40)
    Me.btnQuit.Name = "btnQuit"
    Me.btnQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnQuit.Size = New System.Drawing.Size(65, 30)
    Me.btnQuit.TabIndex = 2
    Me.btnQuit.Text = "&Quit"
    Me.btnQuit.UseVisualStyleBackColor = False
    '
    'btnNo
    '
    Me.btnNo.BackColor = System.Drawing.Color.Azure
    Me.btnNo.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnNo.ForeColor = System.Drawing.Color.Navy
    Me.btnNo.Location = New System.Drawing.Point(86, 40)
    Me.btnNo.Name = "btnNo"
    Me.btnNo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnNo.Size = New System.Drawing.Size(65, 30)
    Me.btnNo.TabIndex = 1
    Me.btnNo.Text = "&No"
    Me.btnNo.UseVisualStyleBackColor = False
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.Color.Azure
    Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnSave.ForeColor = System.Drawing.Color.Navy
    Me.btnSave.Location = New System.Drawing.Point(10, 40)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSave.Size = New System.Drawing.Size(65, 30)
    Me.btnSave.TabIndex = 0
    Me.btnSave.Text = "&Yes"
    Me.btnSave.UseVisualStyleBackColor = False
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Green
    Me.Label1.Location = New System.Drawing.Point(0, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(238, 37)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "SAVE ALL SETUPS"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frmMain
    '
    Me.frmMain.BackColor = System.Drawing.Color.Transparent
    Me.frmMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.frmMain.Controls.Add(Me.btnSerch)
    Me.frmMain.Controls.Add(Me.btnGlobal)
    Me.frmMain.Controls.Add(Me.btnHospitalSetup)
    Me.frmMain.Controls.Add(Me.Label2)
    Me.frmMain.Controls.Add(Me.btnExcise)
    Me.frmMain.Controls.Add(Me.btnGeneralSTP)
    Me.frmMain.Controls.Add(Me.btnJobCardSTP)
    Me.frmMain.Controls.Add(Me.btnEmailSTP)
    Me.frmMain.Controls.Add(Me.btnSmsSTP)
    Me.frmMain.Controls.Add(Me.btnGSTsetups)
    Me.frmMain.Controls.Add(Me.btnVatSTP)
    Me.frmMain.Controls.Add(Me.btnRefSTP)
    Me.frmMain.Controls.Add(Me.btnTransactionSTP)
    Me.frmMain.Controls.Add(Me.btnCalculationSTP)
    Me.frmMain.Controls.Add(Me.btnAccountSTP)
    Me.frmMain.Cursor = System.Windows.Forms.Cursors.Default
    Me.frmMain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.frmMain.ForeColor = System.Drawing.SystemColors.ControlText
    Me.frmMain.Location = New System.Drawing.Point(0, 2)
    Me.frmMain.Name = "frmMain"
    Me.frmMain.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.frmMain.Size = New System.Drawing.Size(320, 541)
    Me.frmMain.TabIndex = 0
    '
    'btnSerch
    '
    Me.btnSerch.BackColor = System.Drawing.Color.Azure
    Me.btnSerch.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSerch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnSerch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnSerch.ForeColor = System.Drawing.Color.Blue
    Me.btnSerch.Location = New System.Drawing.Point(11, 42)
    Me.btnSerch.Name = "btnSerch"
    Me.btnSerch.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSerch.Size = New System.Drawing.Size(289, 30)
    Me.btnSerch.TabIndex = 0
    Me.btnSerch.Text = "A. Search In All"
    Me.btnSerch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnSerch.UseVisualStyleBackColor = False
    '
    'btnGlobal
    '
    Me.btnGlobal.BackColor = System.Drawing.Color.Azure
    Me.btnGlobal.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnGlobal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnGlobal.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnGlobal.ForeColor = System.Drawing.Color.Blue
    Me.btnGlobal.Location = New System.Drawing.Point(11, 498)
    Me.btnGlobal.Name = "btnGlobal"
    Me.btnGlobal.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnGlobal.Size = New System.Drawing.Size(289, 30)
    Me.btnGlobal.TabIndex = 13
    Me.btnGlobal.Text = "N. Global Setups"
    Me.btnGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnGlobal.UseVisualStyleBackColor = False
    '
    'btnHospitalSetup
    '
    Me.btnHospitalSetup.BackColor = System.Drawing.Color.Azure
    Me.btnHospitalSetup.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnHospitalSetup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnHospitalSetup.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnHospitalSetup.ForeColor = System.Drawing.Color.Blue
    Me.btnHospitalSetup.Location = New System.Drawing.Point(11, 463)
    Me.btnHospitalSetup.Name = "btnHospitalSetup"
    Me.btnHospitalSetup.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnHospitalSetup.Size = New System.Drawing.Size(289, 30)
    Me.btnHospitalSetup.TabIndex = 12
    Me.btnHospitalSetup.Text = "M. Hospital Setups"
    Me.btnHospitalSetup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnHospitalSetup.UseVisualStyleBackColor = False
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.Color.Navy
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
    Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.Label2.ForeColor = System.Drawing.Color.Yellow
    Me.Label2.Location = New System.Drawing.Point(0, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(318, 32)
    Me.Label2.TabIndex = 10
    Me.Label2.Text = "SETUPS"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnExcise
    '
    Me.btnExcise.BackColor = System.Drawing.Color.Azure
    Me.btnExcise.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnExcise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnExcise.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnExcise.ForeColor = System.Drawing.Color.Blue
    Me.btnExcise.Location = New System.Drawing.Point(12, 287)
    Me.btnExcise.Name = "btnExcise"
    Me.btnExcise.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnExcise.Size = New System.Drawing.Size(289, 30)
    Me.btnExcise.TabIndex = 7
    Me.btnExcise.Text = "H. Excise Setup"
    Me.btnExcise.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnExcise.UseVisualStyleBackColor = False
    '
    'btnGeneralSTP
    '
    Me.btnGeneralSTP.BackColor = System.Drawing.Color.Azure
    Me.btnGeneralSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnGeneralSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnGeneralSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnGeneralSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnGeneralSTP.Location = New System.Drawing.Point(11, 77)
    Me.btnGeneralSTP.Name = "btnGeneralSTP"
    Me.btnGeneralSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnGeneralSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnGeneralSTP.TabIndex = 1
    Me.btnGeneralSTP.Text = "B. General Setups"
    Me.btnGeneralSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnGeneralSTP.UseVisualStyleBackColor = False
    '
    'btnJobCardSTP
    '
    Me.btnJobCardSTP.BackColor = System.Drawing.Color.Azure
    Me.btnJobCardSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnJobCardSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnJobCardSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnJobCardSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnJobCardSTP.Location = New System.Drawing.Point(12, 252)
    Me.btnJobCardSTP.Name = "btnJobCardSTP"
    Me.btnJobCardSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnJobCardSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnJobCardSTP.TabIndex = 6
    Me.btnJobCardSTP.Text = "G. Job Setups"
    Me.btnJobCardSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnJobCardSTP.UseVisualStyleBackColor = False
    '
    'btnEmailSTP
    '
    Me.btnEmailSTP.BackColor = System.Drawing.Color.Azure
    Me.btnEmailSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnEmailSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnEmailSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnEmailSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnEmailSTP.Location = New System.Drawing.Point(12, 428)
    Me.btnEmailSTP.Name = "btnEmailSTP"
    Me.btnEmailSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnEmailSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnEmailSTP.TabIndex = 11
    Me.btnEmailSTP.Text = "L. E-mail Setups"
    Me.btnEmailSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnEmailSTP.UseVisualStyleBackColor = False
    '
    'btnSmsSTP
    '
    Me.btnSmsSTP.BackColor = System.Drawing.Color.Azure
    Me.btnSmsSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSmsSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnSmsSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnSmsSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnSmsSTP.Location = New System.Drawing.Point(12, 393)
    Me.btnSmsSTP.Name = "btnSmsSTP"
    Me.btnSmsSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSmsSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnSmsSTP.TabIndex = 10
    Me.btnSmsSTP.Text = "K. SMS Setups"
    Me.btnSmsSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnSmsSTP.UseVisualStyleBackColor = False
    '
    'btnGSTsetups
    '
    Me.btnGSTsetups.BackColor = System.Drawing.Color.Azure
    Me.btnGSTsetups.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnGSTsetups.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnGSTsetups.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnGSTsetups.ForeColor = System.Drawing.Color.Blue
    Me.btnGSTsetups.Location = New System.Drawing.Point(12, 357)
    Me.btnGSTsetups.Name = "btnGSTsetups"
    Me.btnGSTsetups.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnGSTsetups.Size = New System.Drawing.Size(289, 30)
    Me.btnGSTsetups.TabIndex = 9
    Me.btnGSTsetups.Text = "J. GST Setups"
    Me.btnGSTsetups.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnGSTsetups.UseVisualStyleBackColor = False
    '
    'btnVatSTP
    '
    Me.btnVatSTP.BackColor = System.Drawing.Color.Azure
    Me.btnVatSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnVatSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnVatSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnVatSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnVatSTP.Location = New System.Drawing.Point(12, 322)
    Me.btnVatSTP.Name = "btnVatSTP"
    Me.btnVatSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnVatSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnVatSTP.TabIndex = 8
    Me.btnVatSTP.Text = "I. Vat Setups"
    Me.btnVatSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnVatSTP.UseVisualStyleBackColor = False
    '
    'btnRefSTP
    '
    Me.btnRefSTP.BackColor = System.Drawing.Color.Azure
    Me.btnRefSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnRefSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnRefSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnRefSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnRefSTP.Location = New System.Drawing.Point(12, 217)
    Me.btnRefSTP.Name = "btnRefSTP"
    Me.btnRefSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnRefSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnRefSTP.TabIndex = 5
    Me.btnRefSTP.Text = "F. Ref Setups"
    Me.btnRefSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnRefSTP.UseVisualStyleBackColor = False
    '
    'btnTransactionSTP
    '
    Me.btnTransactionSTP.BackColor = System.Drawing.Color.Azure
    Me.btnTransactionSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnTransactionSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnTransactionSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnTransactionSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnTransactionSTP.Location = New System.Drawing.Point(12, 182)
    Me.btnTransactionSTP.Name = "btnTransactionSTP"
    Me.btnTransactionSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnTransactionSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnTransactionSTP.TabIndex = 4
    Me.btnTransactionSTP.Text = "E. Transaction Setups"
    Me.btnTransactionSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnTransactionSTP.UseVisualStyleBackColor = False
    '
    'btnCalculationSTP
    '
    Me.btnCalculationSTP.BackColor = System.Drawing.Color.Azure
    Me.btnCalculationSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnCalculationSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnCalculationSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnCalculationSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnCalculationSTP.Location = New System.Drawing.Point(12, 147)
    Me.btnCalculationSTP.Name = "btnCalculationSTP"
    Me.btnCalculationSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnCalculationSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnCalculationSTP.TabIndex = 3
    Me.btnCalculationSTP.Text = "D. Calculation"
    Me.btnCalculationSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnCalculationSTP.UseVisualStyleBackColor = False
    '
    'btnAccountSTP
    '
    Me.btnAccountSTP.BackColor = System.Drawing.Color.Azure
    Me.btnAccountSTP.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnAccountSTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnAccountSTP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.btnAccountSTP.ForeColor = System.Drawing.Color.Blue
    Me.btnAccountSTP.Location = New System.Drawing.Point(12, 112)
    Me.btnAccountSTP.Name = "btnAccountSTP"
    Me.btnAccountSTP.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnAccountSTP.Size = New System.Drawing.Size(289, 30)
    Me.btnAccountSTP.TabIndex = 2
    Me.btnAccountSTP.Text = "C. Accounting Setups"
    Me.btnAccountSTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnAccountSTP.UseVisualStyleBackColor = False
    '
    'softsetupmenuform
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(660, 543)
    Me.ControlBox = False
    Me.Controls.Add(Me.frmSave)
    Me.Controls.Add(Me.frmMain)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Location = New System.Drawing.Point(3, 29)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "softsetupmenuform"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
    Me.Text = "Software Setups"
    Me.frmSave.ResumeLayout(false)
    Me.frmMain.ResumeLayout(false)
    Me.ResumeLayout(false)

End Sub
  Public WithEvents btnJobCardSTP As System.Windows.Forms.Button
  Public WithEvents btnGeneralSTP As System.Windows.Forms.Button
  Public WithEvents btnExcise As System.Windows.Forms.Button
  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents btnHospitalSetup As System.Windows.Forms.Button
  Public WithEvents btnSerch As System.Windows.Forms.Button
  Public WithEvents btnGlobal As System.Windows.Forms.Button
  Public WithEvents btnGSTsetups As System.Windows.Forms.Button
#End Region 
End Class
