<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WavesPhotoForm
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
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnGrab = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelGrab = New System.Windows.Forms.Panel()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGrab = New System.Windows.Forms.TabPage()
        Me.tabFile = New System.Windows.Forms.TabPage()
        Me.btnFileQuit = New System.Windows.Forms.Button()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.btnFromFile = New System.Windows.Forms.Button()
        Me.pbFromFile = New System.Windows.Forms.PictureBox()
        Me.panelMain = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelGrab.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGrab.SuspendLayout()
        Me.tabFile.SuspendLayout()
        CType(Me.pbFromFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(27, 11)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(262, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(319, 9)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(69, 24)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(392, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(69, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnGrab
        '
        Me.btnGrab.Location = New System.Drawing.Point(465, 9)
        Me.btnGrab.Name = "btnGrab"
        Me.btnGrab.Size = New System.Drawing.Size(69, 24)
        Me.btnGrab.TabIndex = 3
        Me.btnGrab.Text = "Grab"
        Me.btnGrab.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(6, 47)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(335, 239)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(347, 47)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(335, 239)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(510, 29)
        Me.lblTitle.TabIndex = 11
        Me.lblTitle.Text = "SELECT PHOTO"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelGrab
        '
        Me.panelGrab.Controls.Add(Me.btnQuit)
        Me.panelGrab.Controls.Add(Me.btnSelect)
        Me.panelGrab.Controls.Add(Me.btnOpen)
        Me.panelGrab.Controls.Add(Me.btnClose)
        Me.panelGrab.Controls.Add(Me.btnGrab)
        Me.panelGrab.Controls.Add(Me.PictureBox1)
        Me.panelGrab.Controls.Add(Me.PictureBox2)
        Me.panelGrab.Controls.Add(Me.ComboBox1)
        Me.panelGrab.Location = New System.Drawing.Point(4, 1)
        Me.panelGrab.Name = "panelGrab"
        Me.panelGrab.Size = New System.Drawing.Size(690, 305)
        Me.panelGrab.TabIndex = 12
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(611, 9)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(69, 24)
        Me.btnQuit.TabIndex = 10
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(538, 9)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(69, 24)
        Me.btnSelect.TabIndex = 9
        Me.btnSelect.Text = "Select"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGrab)
        Me.TabControl1.Controls.Add(Me.tabFile)
        Me.TabControl1.Location = New System.Drawing.Point(-5, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(717, 334)
        Me.TabControl1.TabIndex = 13
        '
        'tabGrab
        '
        Me.tabGrab.Controls.Add(Me.panelGrab)
        Me.tabGrab.Location = New System.Drawing.Point(4, 22)
        Me.tabGrab.Name = "tabGrab"
        Me.tabGrab.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGrab.Size = New System.Drawing.Size(709, 308)
        Me.tabGrab.TabIndex = 0
        Me.tabGrab.Text = "From Camera"
        Me.tabGrab.UseVisualStyleBackColor = True
        '
        'tabFile
        '
        Me.tabFile.Controls.Add(Me.btnFileQuit)
        Me.tabFile.Controls.Add(Me.btnSelectFile)
        Me.tabFile.Controls.Add(Me.btnFromFile)
        Me.tabFile.Controls.Add(Me.pbFromFile)
        Me.tabFile.Location = New System.Drawing.Point(4, 22)
        Me.tabFile.Name = "tabFile"
        Me.tabFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFile.Size = New System.Drawing.Size(709, 308)
        Me.tabFile.TabIndex = 1
        Me.tabFile.Text = "From File"
        Me.tabFile.UseVisualStyleBackColor = True
        '
        'btnFileQuit
        '
        Me.btnFileQuit.BackColor = System.Drawing.Color.White
        Me.btnFileQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnFileQuit.Location = New System.Drawing.Point(379, 184)
        Me.btnFileQuit.Name = "btnFileQuit"
        Me.btnFileQuit.Size = New System.Drawing.Size(106, 34)
        Me.btnFileQuit.TabIndex = 15
        Me.btnFileQuit.Text = "Quit"
        Me.btnFileQuit.UseVisualStyleBackColor = False
        '
        'btnSelectFile
        '
        Me.btnSelectFile.BackColor = System.Drawing.Color.White
        Me.btnSelectFile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectFile.ForeColor = System.Drawing.Color.Blue
        Me.btnSelectFile.Location = New System.Drawing.Point(379, 131)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(106, 34)
        Me.btnSelectFile.TabIndex = 14
        Me.btnSelectFile.Text = "Select"
        Me.btnSelectFile.UseVisualStyleBackColor = False
        '
        'btnFromFile
        '
        Me.btnFromFile.BackColor = System.Drawing.Color.White
        Me.btnFromFile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFromFile.ForeColor = System.Drawing.Color.Blue
        Me.btnFromFile.Location = New System.Drawing.Point(379, 78)
        Me.btnFromFile.Name = "btnFromFile"
        Me.btnFromFile.Size = New System.Drawing.Size(106, 34)
        Me.btnFromFile.TabIndex = 11
        Me.btnFromFile.Text = "Open"
        Me.btnFromFile.UseVisualStyleBackColor = False
        '
        'pbFromFile
        '
        Me.pbFromFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbFromFile.Location = New System.Drawing.Point(16, 27)
        Me.pbFromFile.Name = "pbFromFile"
        Me.pbFromFile.Size = New System.Drawing.Size(335, 239)
        Me.pbFromFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbFromFile.TabIndex = 12
        Me.pbFromFile.TabStop = False
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(510, 320)
        Me.panelMain.TabIndex = 14
        '
        'WavesPhotoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(510, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WavesPhotoForm"
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelGrab.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabGrab.ResumeLayout(False)
        Me.tabFile.ResumeLayout(False)
        CType(Me.pbFromFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGrab As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelGrab As System.Windows.Forms.Panel
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGrab As System.Windows.Forms.TabPage
    Friend WithEvents tabFile As System.Windows.Forms.TabPage
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents btnFileQuit As Button
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents btnFromFile As Button
    Friend WithEvents pbFromFile As PictureBox
End Class
