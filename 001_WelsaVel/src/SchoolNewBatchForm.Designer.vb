<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchoolNewBatchForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.txtClassName = New System.Windows.Forms.TextBox()
        Me.lblClassName = New System.Windows.Forms.Label()
        Me.txtBatchName = New System.Windows.Forms.TextBox()
        Me.lblBatchName = New System.Windows.Forms.Label()
        Me.txtBatchShort = New System.Windows.Forms.TextBox()
        Me.lblBatchShort = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtStartTime = New System.Windows.Forms.TextBox()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.txtDuration = New System.Windows.Forms.TextBox()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.txtMaxStd = New System.Windows.Forms.TextBox()
        Me.lblMaxStd = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtClassName)
        Me.panelMain.Controls.Add(Me.lblClassName)
        Me.panelMain.Controls.Add(Me.txtBatchName)
        Me.panelMain.Controls.Add(Me.lblBatchName)
        Me.panelMain.Controls.Add(Me.txtBatchShort)
        Me.panelMain.Controls.Add(Me.lblBatchShort)
        Me.panelMain.Controls.Add(Me.txtStartDate)
        Me.panelMain.Controls.Add(Me.lblStartDate)
        Me.panelMain.Controls.Add(Me.txtStartTime)
        Me.panelMain.Controls.Add(Me.lblStartTime)
        Me.panelMain.Controls.Add(Me.txtDuration)
        Me.panelMain.Controls.Add(Me.lblDuration)
        Me.panelMain.Controls.Add(Me.txtMaxStd)
        Me.panelMain.Controls.Add(Me.lblMaxStd)
        Me.panelMain.Controls.Add(Me.btnSave)
        Me.panelMain.Controls.Add(Me.btnQuit)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Controls.Add(Me.lblFooter)
        Me.panelMain.Controls.Add(Me.lblTitle)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(860, 480)
        Me.panelMain.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(858, 29)
        Me.lblTitle.Text = "SCHOOL BATCHES"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClassName
        '
        Me.lblClassName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClassName.Location = New System.Drawing.Point(8, 36)
        Me.lblClassName.Name = "lblClassName"
        Me.lblClassName.Size = New System.Drawing.Size(200, 18)
        Me.lblClassName.Text = "CLASS"
        '
        'txtClassName
        '
        Me.txtClassName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtClassName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClassName.ForeColor = System.Drawing.Color.Blue
        Me.txtClassName.Location = New System.Drawing.Point(8, 56)
        Me.txtClassName.Name = "txtClassName"
        Me.txtClassName.Size = New System.Drawing.Size(196, 24)
        Me.txtClassName.TabIndex = 0
        '
        'lblBatchName
        '
        Me.lblBatchName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchName.Location = New System.Drawing.Point(208, 36)
        Me.lblBatchName.Name = "lblBatchName"
        Me.lblBatchName.Size = New System.Drawing.Size(170, 18)
        Me.lblBatchName.Text = "BATCH NAME"
        '
        'txtBatchName
        '
        Me.txtBatchName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBatchName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchName.ForeColor = System.Drawing.Color.Blue
        Me.txtBatchName.Location = New System.Drawing.Point(208, 56)
        Me.txtBatchName.Name = "txtBatchName"
        Me.txtBatchName.Size = New System.Drawing.Size(166, 24)
        Me.txtBatchName.TabIndex = 1
        '
        'lblBatchShort
        '
        Me.lblBatchShort.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchShort.Location = New System.Drawing.Point(378, 36)
        Me.lblBatchShort.Name = "lblBatchShort"
        Me.lblBatchShort.Size = New System.Drawing.Size(80, 18)
        Me.lblBatchShort.Text = "SHORT"
        '
        'txtBatchShort
        '
        Me.txtBatchShort.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBatchShort.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatchShort.ForeColor = System.Drawing.Color.Blue
        Me.txtBatchShort.Location = New System.Drawing.Point(378, 56)
        Me.txtBatchShort.Name = "txtBatchShort"
        Me.txtBatchShort.Size = New System.Drawing.Size(76, 24)
        Me.txtBatchShort.TabIndex = 2
        '
        'lblStartDate
        '
        Me.lblStartDate.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(458, 36)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(110, 18)
        Me.lblStartDate.Text = "START DATE"
        '
        'txtStartDate
        '
        Me.txtStartDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStartDate.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.ForeColor = System.Drawing.Color.Blue
        Me.txtStartDate.Location = New System.Drawing.Point(458, 56)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(106, 24)
        Me.txtStartDate.TabIndex = 3
        '
        'lblStartTime
        '
        Me.lblStartTime.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.Location = New System.Drawing.Point(568, 36)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(70, 18)
        Me.lblStartTime.Text = "TIME"
        '
        'txtStartTime
        '
        Me.txtStartTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStartTime.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartTime.ForeColor = System.Drawing.Color.Blue
        Me.txtStartTime.Location = New System.Drawing.Point(568, 56)
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.Size = New System.Drawing.Size(66, 24)
        Me.txtStartTime.TabIndex = 4
        '
        'lblDuration
        '
        Me.lblDuration.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.Location = New System.Drawing.Point(638, 36)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(80, 18)
        Me.lblDuration.Text = "MINUTES"
        '
        'txtDuration
        '
        Me.txtDuration.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDuration.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration.ForeColor = System.Drawing.Color.Blue
        Me.txtDuration.Location = New System.Drawing.Point(638, 56)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(76, 24)
        Me.txtDuration.TabIndex = 5
        '
        'lblMaxStd
        '
        Me.lblMaxStd.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxStd.Location = New System.Drawing.Point(718, 36)
        Me.lblMaxStd.Name = "lblMaxStd"
        Me.lblMaxStd.Size = New System.Drawing.Size(80, 18)
        Me.lblMaxStd.Text = "MAX STD."
        '
        'txtMaxStd
        '
        Me.txtMaxStd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMaxStd.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxStd.ForeColor = System.Drawing.Color.Blue
        Me.txtMaxStd.Location = New System.Drawing.Point(718, 56)
        Me.txtMaxStd.Name = "txtMaxStd"
        Me.txtMaxStd.Size = New System.Drawing.Size(76, 24)
        Me.txtMaxStd.TabIndex = 6
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(8, 90)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(114, 90)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(100, 30)
        Me.btnQuit.TabIndex = 8
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 130)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(842, 310)
        Me.DGV.TabIndex = 9
        '
        'lblFooter
        '
        Me.lblFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.ForeColor = System.Drawing.Color.Gray
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(858, 28)
        Me.lblFooter.Text = "Enter-Next, Esc-Quit"
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SchoolNewBatchForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(860, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SchoolNewBatchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnQuit As System.Windows.Forms.Button
    Public WithEvents txtClassName As System.Windows.Forms.TextBox
    Friend WithEvents lblClassName As System.Windows.Forms.Label
    Public WithEvents txtBatchName As System.Windows.Forms.TextBox
    Friend WithEvents lblBatchName As System.Windows.Forms.Label
    Public WithEvents txtBatchShort As System.Windows.Forms.TextBox
    Friend WithEvents lblBatchShort As System.Windows.Forms.Label
    Public WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Public WithEvents txtStartTime As System.Windows.Forms.TextBox
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Public WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Public WithEvents txtMaxStd As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxStd As System.Windows.Forms.Label

End Class
