<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonalDirectoryGroupListForm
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
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter.SuspendLayout()
        Me.panelSearch.SuspendLayout()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblInfo4)
        Me.panelFooter.Controls.Add(Me.lblInfo3)
        Me.panelFooter.Controls.Add(Me.lblInfo2)
        Me.panelFooter.Controls.Add(Me.lblInfo1)
        Me.panelFooter.Location = New System.Drawing.Point(0, 375)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(380, 93)
        Me.panelFooter.TabIndex = 64
        '
        'lblInfo4
        '
        Me.lblInfo4.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo4.Location = New System.Drawing.Point(3, 60)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo4.Size = New System.Drawing.Size(371, 19)
        Me.lblInfo4.TabIndex = 58
        '
        'lblInfo3
        '
        Me.lblInfo3.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo3.Location = New System.Drawing.Point(3, 41)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo3.Size = New System.Drawing.Size(371, 19)
        Me.lblInfo3.TabIndex = 58
        '
        'lblInfo2
        '
        Me.lblInfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo2.Location = New System.Drawing.Point(3, 22)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo2.Size = New System.Drawing.Size(371, 19)
        Me.lblInfo2.TabIndex = 58
        '
        'lblInfo1
        '
        Me.lblInfo1.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo1.Location = New System.Drawing.Point(3, 3)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(371, 19)
        Me.lblInfo1.TabIndex = 58
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.Label1)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.Label3)
        Me.panelSearch.Location = New System.Drawing.Point(0, 330)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(380, 39)
        Me.panelSearch.TabIndex = 63
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(102, 19)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Find  :["
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(111, 9)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(186, 19)
        Me.lblSearch.TabIndex = 58
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(315, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 19)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "]"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(777, 33)
        Me.lblTitle.TabIndex = 61
        Me.lblTitle.Text = "GROUPS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Location = New System.Drawing.Point(11, 93)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(208, 146)
        Me.panelMain.TabIndex = 62
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(53, 52)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(117, 57)
        Me.DGV.TabIndex = 0
        '
        'PersonalDirectoryGroupListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(777, 470)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PersonalDirectoryGroupListForm"
        Me.panelFooter.ResumeLayout(False)
        Me.panelSearch.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelFooter As Panel
    Public WithEvents lblInfo4 As Label
    Public WithEvents lblInfo3 As Label
    Public WithEvents lblInfo2 As Label
    Public WithEvents lblInfo1 As Label
    Friend WithEvents panelSearch As Panel
    Public WithEvents Label1 As Label
    Public WithEvents lblSearch As Label
    Public WithEvents Label3 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelMain As Panel
    Friend WithEvents DGV As DataGridView
End Class
