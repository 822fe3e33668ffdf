<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupYearForm
    Inherits System.Windows.Forms.Form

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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblLast = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.panelBackup = New System.Windows.Forms.Panel()
        Me.panelFrom = New System.Windows.Forms.Panel()
        Me.panelComp = New System.Windows.Forms.Panel()
        Me.panelTo = New System.Windows.Forms.Panel()
        Me.ChkLastYear = New System.Windows.Forms.CheckBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 31)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Label1"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(116, 206)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 1
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.Transparent
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.Color.Blue
        Me.lblCode.Location = New System.Drawing.Point(50, 6)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(162, 31)
        Me.lblCode.TabIndex = 3
        Me.lblCode.Text = "CODE"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Blue
        Me.lblName.Location = New System.Drawing.Point(225, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(218, 31)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "COMPANY NAME"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.Color.Blue
        Me.lblFrom.Location = New System.Drawing.Point(427, 6)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(163, 30)
        Me.lblFrom.TabIndex = 5
        Me.lblFrom.Text = "FROM"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.Color.Blue
        Me.lblTo.Location = New System.Drawing.Point(584, 6)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(158, 30)
        Me.lblTo.TabIndex = 6
        Me.lblTo.Text = "TO"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLast
        '
        Me.lblLast.BackColor = System.Drawing.Color.Transparent
        Me.lblLast.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLast.ForeColor = System.Drawing.Color.Blue
        Me.lblLast.Location = New System.Drawing.Point(796, 6)
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(178, 30)
        Me.lblLast.TabIndex = 7
        Me.lblLast.Text = "Last Backup"
        Me.lblLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.NoMove2D
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBox1.Location = New System.Drawing.Point(7, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(50, 30)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblTo)
        Me.panelHeader.Controls.Add(Me.CheckBox1)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblLast)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblFrom)
        Me.panelHeader.Location = New System.Drawing.Point(12, 43)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1005, 44)
        Me.panelHeader.TabIndex = 9
        '
        'panelBackup
        '
        Me.panelBackup.BackColor = System.Drawing.SystemColors.Window
        Me.panelBackup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBackup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBackup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBackup.Location = New System.Drawing.Point(777, 41)
        Me.panelBackup.Name = "panelBackup"
        Me.panelBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBackup.Size = New System.Drawing.Size(1, 544)
        Me.panelBackup.TabIndex = 20
        Me.panelBackup.Text = "Panel1"
        '
        'panelFrom
        '
        Me.panelFrom.BackColor = System.Drawing.SystemColors.Window
        Me.panelFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFrom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFrom.Location = New System.Drawing.Point(457, 41)
        Me.panelFrom.Name = "panelFrom"
        Me.panelFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFrom.Size = New System.Drawing.Size(1, 544)
        Me.panelFrom.TabIndex = 19
        Me.panelFrom.Text = "Frame5"
        '
        'panelComp
        '
        Me.panelComp.BackColor = System.Drawing.SystemColors.Window
        Me.panelComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelComp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelComp.Location = New System.Drawing.Point(229, 41)
        Me.panelComp.Name = "panelComp"
        Me.panelComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelComp.Size = New System.Drawing.Size(1, 544)
        Me.panelComp.TabIndex = 18
        Me.panelComp.Text = "Frame5"
        '
        'panelTo
        '
        Me.panelTo.BackColor = System.Drawing.SystemColors.Window
        Me.panelTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelTo.Location = New System.Drawing.Point(617, 41)
        Me.panelTo.Name = "panelTo"
        Me.panelTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelTo.Size = New System.Drawing.Size(1, 544)
        Me.panelTo.TabIndex = 16
        Me.panelTo.Text = "Frame5"
        '
        'ChkLastYear
        '
        Me.ChkLastYear.BackColor = System.Drawing.Color.Blue
        Me.ChkLastYear.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLastYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkLastYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkLastYear.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLastYear.ForeColor = System.Drawing.Color.Yellow
        Me.ChkLastYear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLastYear.Location = New System.Drawing.Point(744, 1)
        Me.ChkLastYear.Name = "ChkLastYear"
        Me.ChkLastYear.Size = New System.Drawing.Size(243, 29)
        Me.ChkLastYear.TabIndex = 21
        Me.ChkLastYear.Text = "Dont Show Previous Year(s)"
        Me.ChkLastYear.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ChkLastYear.UseVisualStyleBackColor = False
        Me.ChkLastYear.Visible = False
        '
        'BackupYearForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.ChkLastYear)
        Me.Controls.Add(Me.panelBackup)
        Me.Controls.Add(Me.panelFrom)
        Me.Controls.Add(Me.panelComp)
        Me.Controls.Add(Me.panelTo)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BackupYearForm"
        Me.ShowInTaskbar = False
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblCode As Label
    Friend WithEvents lblName As Label
    Friend WithEvents lblFrom As Label
    Friend WithEvents lblTo As Label
    Friend WithEvents lblLast As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents panelHeader As Panel
    Public WithEvents panelBackup As Panel
    Public WithEvents panelFrom As Panel
    Public WithEvents panelComp As Panel
    Public WithEvents panelTo As Panel
    Friend WithEvents ChkLastYear As CheckBox
End Class
