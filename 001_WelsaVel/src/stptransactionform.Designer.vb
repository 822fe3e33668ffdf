<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class stptransactionform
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    	Me.components = new System.ComponentModel.Container()
    	Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    	Me.lblHeader = New System.Windows.Forms.Label
    	Me.panelSearch = New System.Windows.Forms.Panel
    	Me.txtWhere = New System.Windows.Forms.TextBox
    	Me.txtSearch = New System.Windows.Forms.TextBox
    	Me.Label2 = New System.Windows.Forms.Label
    	Me.Label1 = New System.Windows.Forms.Label
    	Me.panelShadow = New System.Windows.Forms.Panel
    	Me.panelSearch.SuspendLayout
    	Me.SuspendLayout
    	'
    	'lblHeader
    	'
    	Me.lblHeader.BackColor = System.Drawing.Color.Navy
    	Me.lblHeader.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.lblHeader.ForeColor = System.Drawing.Color.Yellow
    	Me.lblHeader.Location = New System.Drawing.Point(1, 0)
    	Me.lblHeader.Name = "lblHeader"
    	Me.lblHeader.Size = New System.Drawing.Size(691, 29)
    	Me.lblHeader.TabIndex = 0
    	Me.lblHeader.Text = "Label1"
    	'
    	'panelSearch
    	'
    	Me.panelSearch.BackColor = System.Drawing.Color.LavenderBlush
    	Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    	Me.panelSearch.Controls.Add(Me.txtWhere)
    	Me.panelSearch.Controls.Add(Me.txtSearch)
    	Me.panelSearch.Controls.Add(Me.Label2)
    	Me.panelSearch.Controls.Add(Me.Label1)
    	Me.panelSearch.Location = New System.Drawing.Point(204, 301)
    	Me.panelSearch.Name = "panelSearch"
    	Me.panelSearch.Size = New System.Drawing.Size(484, 125)
    	Me.panelSearch.TabIndex = 1
    	'
    	'txtWhere
    	'
    	Me.txtWhere.BackColor = System.Drawing.Color.LavenderBlush
    	Me.txtWhere.BorderStyle = System.Windows.Forms.BorderStyle.None
    	Me.txtWhere.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.txtWhere.ForeColor = System.Drawing.Color.FromARGB(0,0,192)
    	Me.txtWhere.Location = New System.Drawing.Point(176, 65)
    	Me.txtWhere.Name = "txtWhere"
    	Me.txtWhere.ReadOnly = true
    	Me.txtWhere.Size = New System.Drawing.Size(293, 24)
    	Me.txtWhere.TabIndex = 3
    	Me.txtWhere.Text = "Anywhere"
    	'
    	'txtSearch
    	'
    	Me.txtSearch.BackColor = System.Drawing.Color.LavenderBlush
    	Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
    	Me.txtSearch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.txtSearch.ForeColor = System.Drawing.Color.FromARGB(0,0,192)
    	Me.txtSearch.Location = New System.Drawing.Point(176, 29)
    	Me.txtSearch.Name = "txtSearch"
    	Me.txtSearch.Size = New System.Drawing.Size(293, 24)
    	Me.txtSearch.TabIndex = 2
    	'
    	'Label2
    	'
    	Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.Label2.Location = New System.Drawing.Point(35, 64)
    	Me.Label2.Name = "Label2"
    	Me.Label2.Size = New System.Drawing.Size(157, 26)
    	Me.Label2.TabIndex = 1
    	Me.Label2.Text = "Where    :"
    	'
    	'Label1
    	'
    	Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.Label1.Location = New System.Drawing.Point(35, 29)
    	Me.Label1.Name = "Label1"
    	Me.Label1.Size = New System.Drawing.Size(157, 26)
    	Me.Label1.TabIndex = 0
    	Me.Label1.Text = "Search   :"
    	'
    	'panelShadow
    	'
    	Me.panelShadow.BackColor = System.Drawing.Color.FromARGB(64,64,64)
    	Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    	Me.panelShadow.Location = New System.Drawing.Point(225, 321)
    	Me.panelShadow.Name = "panelShadow"
    	Me.panelShadow.Size = New System.Drawing.Size(488, 125)
    	Me.panelShadow.TabIndex = 2
    	'
    	'stptransactionform
    	'
    	Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
    	Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    	Me.BackColor = System.Drawing.SystemColors.Control
    	Me.ClientSize = New System.Drawing.Size(721, 576)
    	Me.Controls.Add(Me.panelSearch)
    	Me.Controls.Add(Me.panelShadow)
    	Me.Controls.Add(Me.lblHeader)
    	Me.Cursor = System.Windows.Forms.Cursors.Default
    	Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    	Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    	Me.Location = New System.Drawing.Point(4, 30)
    	Me.Name = "stptransactionform"
    	Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    	Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
    	Me.Text = "Setup of Transactions"
    	Me.panelSearch.ResumeLayout(false)
    	Me.panelSearch.PerformLayout
    	Me.ResumeLayout(false)
    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtWhere As System.Windows.Forms.TextBox
	Friend WithEvents txtSearch As System.Windows.Forms.TextBox
	
#End Region 
End Class
