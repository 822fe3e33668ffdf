<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formatPageSettingFORM
    Inherits System.Windows.Forms.Form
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
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtWhere = New System.Windows.Forms.TextBox()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblChoice = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblSRno = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.txtEdit = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panelLabels = New System.Windows.Forms.Panel()
        Me.DGV_labels = New System.Windows.Forms.DataGridView()
        Me.lblTitleLabels = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLabelEdit = New System.Windows.Forms.TextBox()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelLabels.SuspendLayout()
        CType(Me.DGV_labels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Cyan
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1073, 31)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Page Setting"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWhere
        '
        Me.txtWhere.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtWhere.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWhere.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWhere.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtWhere.Location = New System.Drawing.Point(176, 65)
        Me.txtWhere.Name = "txtWhere"
        Me.txtWhere.ReadOnly = True
        Me.txtWhere.Size = New System.Drawing.Size(293, 24)
        Me.txtWhere.TabIndex = 3
        Me.txtWhere.Text = "Anywhere"
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(276, 207)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(488, 125)
        Me.panelShadow.TabIndex = 9
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.LavenderBlush
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSearch.Location = New System.Drawing.Point(176, 29)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(293, 24)
        Me.txtSearch.TabIndex = 2
        '
        'lblChoice
        '
        Me.lblChoice.BackColor = System.Drawing.Color.Transparent
        Me.lblChoice.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChoice.Location = New System.Drawing.Point(846, 4)
        Me.lblChoice.Name = "lblChoice"
        Me.lblChoice.Size = New System.Drawing.Size(155, 23)
        Me.lblChoice.TabIndex = 6
        Me.lblChoice.Text = "Choice"
        '
        'DGV
        '
        Me.DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 18)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(1049, 543)
        Me.DGV.TabIndex = 1
        '
        'lblSRno
        '
        Me.lblSRno.BackColor = System.Drawing.Color.Transparent
        Me.lblSRno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSRno.Location = New System.Drawing.Point(11, 4)
        Me.lblSRno.Name = "lblSRno"
        Me.lblSRno.Size = New System.Drawing.Size(85, 23)
        Me.lblSRno.TabIndex = 5
        Me.lblSRno.Text = "S.No."
        '
        'panelMain
        '
        Me.panelMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtEdit)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Location = New System.Drawing.Point(-1, 39)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1072, 579)
        Me.panelMain.TabIndex = 0
        '
        'txtEdit
        '
        Me.txtEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEdit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEdit.ForeColor = System.Drawing.Color.White
        Me.txtEdit.Location = New System.Drawing.Point(910, 20)
        Me.txtEdit.Name = "txtEdit"
        Me.txtEdit.Size = New System.Drawing.Size(161, 28)
        Me.txtEdit.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Search   :"
        '
        'lblSub
        '
        Me.lblSub.BackColor = System.Drawing.Color.Transparent
        Me.lblSub.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub.Location = New System.Drawing.Point(102, 4)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(623, 23)
        Me.lblSub.TabIndex = 3
        Me.lblSub.Text = "Description"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.panelLabels)
        Me.Panel1.Controls.Add(Me.panelSearch)
        Me.Panel1.Controls.Add(Me.panelShadow)
        Me.Panel1.Controls.Add(Me.lblChoice)
        Me.Panel1.Controls.Add(Me.lblSRno)
        Me.Panel1.Controls.Add(Me.lblSub)
        Me.Panel1.Controls.Add(Me.panelMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1073, 619)
        Me.Panel1.TabIndex = 5
        '
        'panelLabels
        '
        Me.panelLabels.BackColor = System.Drawing.Color.NavajoWhite
        Me.panelLabels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLabels.Controls.Add(Me.txtLabelEdit)
        Me.panelLabels.Controls.Add(Me.DGV_labels)
        Me.panelLabels.Controls.Add(Me.lblTitleLabels)
        Me.panelLabels.Location = New System.Drawing.Point(626, 54)
        Me.panelLabels.Name = "panelLabels"
        Me.panelLabels.Size = New System.Drawing.Size(300, 349)
        Me.panelLabels.TabIndex = 6
        '
        'DGV_labels
        '
        Me.DGV_labels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGV_labels.BackgroundColor = System.Drawing.Color.NavajoWhite
        Me.DGV_labels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_labels.Location = New System.Drawing.Point(1, 32)
        Me.DGV_labels.Name = "DGV_labels"
        Me.DGV_labels.Size = New System.Drawing.Size(295, 314)
        Me.DGV_labels.TabIndex = 2
        '
        'lblTitleLabels
        '
        Me.lblTitleLabels.BackColor = System.Drawing.Color.Navy
        Me.lblTitleLabels.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitleLabels.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleLabels.ForeColor = System.Drawing.Color.Cyan
        Me.lblTitleLabels.Location = New System.Drawing.Point(0, 0)
        Me.lblTitleLabels.Name = "lblTitleLabels"
        Me.lblTitleLabels.Size = New System.Drawing.Size(298, 31)
        Me.lblTitleLabels.TabIndex = 1
        Me.lblTitleLabels.Text = "Labels"
        Me.lblTitleLabels.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSearch
        '
        Me.panelSearch.BackColor = System.Drawing.Color.LavenderBlush
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.txtWhere)
        Me.panelSearch.Controls.Add(Me.txtSearch)
        Me.panelSearch.Controls.Add(Me.Label2)
        Me.panelSearch.Controls.Add(Me.Label1)
        Me.panelSearch.Location = New System.Drawing.Point(255, 187)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(484, 125)
        Me.panelSearch.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Where    :"
        '
        'txtLabelEdit
        '
        Me.txtLabelEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLabelEdit.BackColor = System.Drawing.Color.Blue
        Me.txtLabelEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelEdit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelEdit.ForeColor = System.Drawing.Color.White
        Me.txtLabelEdit.Location = New System.Drawing.Point(201, 33)
        Me.txtLabelEdit.Name = "txtLabelEdit"
        Me.txtLabelEdit.Size = New System.Drawing.Size(95, 28)
        Me.txtLabelEdit.TabIndex = 3
        Me.txtLabelEdit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'formatPageSettingFORM
        '
        Me.ClientSize = New System.Drawing.Size(1073, 650)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "formatPageSettingFORM"
        Me.Text = "Format Page Setting"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.panelLabels.ResumeLayout(False)
        Me.panelLabels.PerformLayout()
        CType(Me.DGV_labels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtWhere As System.Windows.Forms.TextBox
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblChoice As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblSRno As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents txtEdit As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelLabels As System.Windows.Forms.Panel
    Friend WithEvents DGV_labels As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitleLabels As System.Windows.Forms.Label
    Friend WithEvents txtLabelEdit As System.Windows.Forms.TextBox
#End Region
End Class
