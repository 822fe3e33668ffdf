<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class YearFinanceListForm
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
	Public WithEvents panelFrom As System.Windows.Forms.Panel
	Public WithEvents panelPeriod As System.Windows.Forms.Panel
	Public WithEvents panelCode As System.Windows.Forms.Panel
	Public WithEvents panelTo As System.Windows.Forms.Panel
	Public WithEvents lblCompAdd As System.Windows.Forms.Label
	Public WithEvents lblCompname As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.panelFrom = New System.Windows.Forms.Panel
Me.panelPeriod = New System.Windows.Forms.Panel
Me.panelCode = New System.Windows.Forms.Panel
Me.panelTo = New System.Windows.Forms.Panel
Me.lblCompAdd = New System.Windows.Forms.Label
Me.lblCompname = New System.Windows.Forms.Label
Me.DGV = New System.Windows.Forms.DataGridView
Me.panelHeader = New System.Windows.Forms.Panel
Me.lblBackup = New System.Windows.Forms.Label
Me.lblData = New System.Windows.Forms.Label
Me.lblTo = New System.Windows.Forms.Label
Me.lblFrom = New System.Windows.Forms.Label
Me.lblPeriod = New System.Windows.Forms.Label
Me.lblCode = New System.Windows.Forms.Label
Me.panelData = New System.Windows.Forms.Panel
Me.lblTitle = New System.Windows.Forms.Label
Me.panelBackup = New System.Windows.Forms.Panel
Me.txtPath = New System.Windows.Forms.TextBox
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.panelShadow = New System.Windows.Forms.Panel
Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
Me.panelHeader.SuspendLayout()
Me.panelBackup.SuspendLayout()
Me.SuspendLayout()
'
'panelFrom
'
Me.panelFrom.BackColor = System.Drawing.SystemColors.Window
Me.panelFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelFrom.Cursor = System.Windows.Forms.Cursors.Default
Me.panelFrom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelFrom.ForeColor = System.Drawing.SystemColors.WindowText
Me.panelFrom.Location = New System.Drawing.Point(486, 119)
Me.panelFrom.Name = "panelFrom"
Me.panelFrom.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.panelFrom.Size = New System.Drawing.Size(1, 544)
Me.panelFrom.TabIndex = 11
Me.panelFrom.Text = "Frame5"
'
'panelPeriod
'
Me.panelPeriod.BackColor = System.Drawing.SystemColors.Window
Me.panelPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelPeriod.Cursor = System.Windows.Forms.Cursors.Default
Me.panelPeriod.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelPeriod.ForeColor = System.Drawing.SystemColors.WindowText
Me.panelPeriod.Location = New System.Drawing.Point(313, 119)
Me.panelPeriod.Name = "panelPeriod"
Me.panelPeriod.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.panelPeriod.Size = New System.Drawing.Size(1, 544)
Me.panelPeriod.TabIndex = 10
Me.panelPeriod.Text = "Frame5"
'
'panelCode
'
Me.panelCode.BackColor = System.Drawing.SystemColors.Window
Me.panelCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelCode.Cursor = System.Windows.Forms.Cursors.Default
Me.panelCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelCode.ForeColor = System.Drawing.SystemColors.WindowText
Me.panelCode.Location = New System.Drawing.Point(153, 119)
Me.panelCode.Name = "panelCode"
Me.panelCode.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.panelCode.Size = New System.Drawing.Size(1, 544)
Me.panelCode.TabIndex = 9
Me.panelCode.Text = "Frame5"
'
'panelTo
'
Me.panelTo.BackColor = System.Drawing.SystemColors.Window
Me.panelTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelTo.Cursor = System.Windows.Forms.Cursors.Default
Me.panelTo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelTo.ForeColor = System.Drawing.SystemColors.WindowText
Me.panelTo.Location = New System.Drawing.Point(646, 119)
Me.panelTo.Name = "panelTo"
Me.panelTo.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.panelTo.Size = New System.Drawing.Size(1, 544)
Me.panelTo.TabIndex = 0
Me.panelTo.Text = "Frame5"
'
'lblCompAdd
'
Me.lblCompAdd.BackColor = System.Drawing.Color.Transparent
Me.lblCompAdd.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCompAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCompAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblCompAdd.Location = New System.Drawing.Point(1, 71)
Me.lblCompAdd.Name = "lblCompAdd"
Me.lblCompAdd.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblCompAdd.Size = New System.Drawing.Size(990, 41)
Me.lblCompAdd.TabIndex = 8
Me.lblCompAdd.Text = "Label9"
Me.lblCompAdd.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblCompname
'
Me.lblCompname.BackColor = System.Drawing.Color.Transparent
Me.lblCompname.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCompname.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCompname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblCompname.Location = New System.Drawing.Point(1, 39)
Me.lblCompname.Name = "lblCompname"
Me.lblCompname.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblCompname.Size = New System.Drawing.Size(990, 33)
Me.lblCompname.TabIndex = 7
Me.lblCompname.Text = "Label8"
Me.lblCompname.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'DGV
'
Me.DGV.AllowUserToAddRows = False
Me.DGV.AllowUserToDeleteRows = False
Me.DGV.AllowUserToResizeColumns = False
Me.DGV.AllowUserToResizeRows = False
Me.DGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.DGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
Me.DGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
Me.DGV.ColumnHeadersHeight = 30
Me.DGV.Cursor = System.Windows.Forms.Cursors.Hand
DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Yellow
DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
Me.DGV.DefaultCellStyle = DataGridViewCellStyle2
Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
Me.DGV.Location = New System.Drawing.Point(4, 163)
Me.DGV.MultiSelect = False
Me.DGV.Name = "DGV"
Me.DGV.RowHeadersVisible = False
Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
Me.DGV.Size = New System.Drawing.Size(67, 53)
Me.DGV.TabIndex = 13
'
'panelHeader
'
Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelHeader.Controls.Add(Me.lblBackup)
Me.panelHeader.Controls.Add(Me.lblData)
Me.panelHeader.Controls.Add(Me.lblTo)
Me.panelHeader.Controls.Add(Me.lblFrom)
Me.panelHeader.Controls.Add(Me.lblPeriod)
Me.panelHeader.Controls.Add(Me.lblCode)
Me.panelHeader.Location = New System.Drawing.Point(-1, 119)
Me.panelHeader.Name = "panelHeader"
Me.panelHeader.Size = New System.Drawing.Size(1031, 36)
Me.panelHeader.TabIndex = 14
'
'lblBackup
'
Me.lblBackup.BackColor = System.Drawing.Color.Transparent
Me.lblBackup.Cursor = System.Windows.Forms.Cursors.Default
Me.lblBackup.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblBackup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblBackup.Location = New System.Drawing.Point(808, 6)
Me.lblBackup.Name = "lblBackup"
Me.lblBackup.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblBackup.Size = New System.Drawing.Size(188, 25)
Me.lblBackup.TabIndex = 12
Me.lblBackup.Text = "BACKUP UPTO"
Me.lblBackup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblData
'
Me.lblData.BackColor = System.Drawing.Color.Transparent
Me.lblData.Cursor = System.Windows.Forms.Cursors.Default
Me.lblData.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblData.Location = New System.Drawing.Point(648, 6)
Me.lblData.Name = "lblData"
Me.lblData.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblData.Size = New System.Drawing.Size(157, 25)
Me.lblData.TabIndex = 11
Me.lblData.Text = "DATA UPTO"
Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblTo
'
Me.lblTo.BackColor = System.Drawing.Color.Transparent
Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblTo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblTo.Location = New System.Drawing.Point(489, 6)
Me.lblTo.Name = "lblTo"
Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblTo.Size = New System.Drawing.Size(157, 25)
Me.lblTo.TabIndex = 10
Me.lblTo.Text = "YEAR TO"
Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblFrom
'
Me.lblFrom.BackColor = System.Drawing.Color.Transparent
Me.lblFrom.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFrom.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblFrom.Location = New System.Drawing.Point(315, 6)
Me.lblFrom.Name = "lblFrom"
Me.lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblFrom.Size = New System.Drawing.Size(170, 25)
Me.lblFrom.TabIndex = 9
Me.lblFrom.Text = "YEAR FROM"
Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPeriod
'
Me.lblPeriod.BackColor = System.Drawing.Color.Transparent
Me.lblPeriod.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPeriod.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPeriod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblPeriod.Location = New System.Drawing.Point(156, 6)
Me.lblPeriod.Name = "lblPeriod"
Me.lblPeriod.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblPeriod.Size = New System.Drawing.Size(156, 25)
Me.lblPeriod.TabIndex = 8
Me.lblPeriod.Text = "PERIOD"
Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblCode
'
Me.lblCode.BackColor = System.Drawing.Color.Transparent
Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
Me.lblCode.Location = New System.Drawing.Point(-1, 6)
Me.lblCode.Name = "lblCode"
Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblCode.Size = New System.Drawing.Size(94, 25)
Me.lblCode.TabIndex = 7
Me.lblCode.Text = "CODE"
Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'panelData
'
Me.panelData.BackColor = System.Drawing.SystemColors.Window
Me.panelData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelData.Cursor = System.Windows.Forms.Cursors.Default
Me.panelData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.panelData.ForeColor = System.Drawing.SystemColors.WindowText
Me.panelData.Location = New System.Drawing.Point(806, 119)
Me.panelData.Name = "panelData"
Me.panelData.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.panelData.Size = New System.Drawing.Size(1, 544)
Me.panelData.TabIndex = 15
Me.panelData.Text = "Panel1"
'
'lblTitle
'
Me.lblTitle.BackColor = System.Drawing.Color.Navy
Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTitle.ForeColor = System.Drawing.Color.White
Me.lblTitle.Location = New System.Drawing.Point(0, 0)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.lblTitle.Size = New System.Drawing.Size(1000, 33)
Me.lblTitle.TabIndex = 16
Me.lblTitle.Text = "SELECT FINANCIAL YEAR"
Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'panelBackup
'
Me.panelBackup.BackColor = System.Drawing.Color.Silver
Me.panelBackup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelBackup.Controls.Add(Me.txtPath)
Me.panelBackup.Controls.Add(Me.Label2)
Me.panelBackup.Controls.Add(Me.Label1)
Me.panelBackup.Location = New System.Drawing.Point(101, 261)
Me.panelBackup.Name = "panelBackup"
Me.panelBackup.Size = New System.Drawing.Size(720, 100)
Me.panelBackup.TabIndex = 17
'
'txtPath
'
Me.txtPath.BackColor = System.Drawing.Color.Blue
Me.txtPath.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.txtPath.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtPath.ForeColor = System.Drawing.Color.White
Me.txtPath.Location = New System.Drawing.Point(66, 49)
Me.txtPath.Name = "txtPath"
Me.txtPath.Size = New System.Drawing.Size(641, 22)
Me.txtPath.TabIndex = 12
'
'Label2
'
Me.Label2.BackColor = System.Drawing.Color.Transparent
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
Me.Label2.Location = New System.Drawing.Point(0, 46)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.Label2.Size = New System.Drawing.Size(76, 25)
Me.Label2.TabIndex = 11
Me.Label2.Text = "TO :"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'Label1
'
Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.Color.White
Me.Label1.Location = New System.Drawing.Point(0, 0)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.Label1.Size = New System.Drawing.Size(718, 25)
Me.Label1.TabIndex = 10
Me.Label1.Text = "BACKUP PATH "
Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'panelShadow
'
Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.panelShadow.Location = New System.Drawing.Point(120, 277)
Me.panelShadow.Name = "panelShadow"
Me.panelShadow.Size = New System.Drawing.Size(720, 100)
Me.panelShadow.TabIndex = 18
'
'YearFinanceListForm
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(1000, 659)
Me.ControlBox = False
Me.Controls.Add(Me.panelBackup)
Me.Controls.Add(Me.panelShadow)
Me.Controls.Add(Me.lblTitle)
Me.Controls.Add(Me.panelData)
Me.Controls.Add(Me.panelFrom)
Me.Controls.Add(Me.panelPeriod)
Me.Controls.Add(Me.panelCode)
Me.Controls.Add(Me.panelTo)
Me.Controls.Add(Me.lblCompAdd)
Me.Controls.Add(Me.lblCompname)
Me.Controls.Add(Me.DGV)
Me.Controls.Add(Me.panelHeader)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "YearFinanceListForm"
Me.RightToLeft = System.Windows.Forms.RightToLeft.[No]
Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
Me.panelHeader.ResumeLayout(False)
Me.panelBackup.ResumeLayout(False)
Me.panelBackup.PerformLayout()
Me.ResumeLayout(False)

End Sub
	Friend WithEvents DGV As System.Windows.Forms.DataGridView
	Friend WithEvents panelHeader As System.Windows.Forms.Panel
	Public WithEvents lblBackup As System.Windows.Forms.Label
	Public WithEvents lblData As System.Windows.Forms.Label
	Public WithEvents lblTo As System.Windows.Forms.Label
	Public WithEvents lblFrom As System.Windows.Forms.Label
	Public WithEvents lblPeriod As System.Windows.Forms.Label
	Public WithEvents lblCode As System.Windows.Forms.Label
	Public WithEvents panelData As System.Windows.Forms.Panel
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents panelBackup As System.Windows.Forms.Panel
	Friend WithEvents txtPath As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents panelShadow As System.Windows.Forms.Panel
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
