<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeViewUserSettingForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblChoice = New System.Windows.Forms.Label()
        Me.lblSRno = New System.Windows.Forms.Label()
        Me.lblOpt = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.txtEdit = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(994, 34)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "MIS CONTROLS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblChoice)
        Me.Panel1.Controls.Add(Me.lblSRno)
        Me.Panel1.Controls.Add(Me.lblOpt)
        Me.Panel1.Controls.Add(Me.lblSub)
        Me.Panel1.Controls.Add(Me.panelMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(994, 553)
        Me.Panel1.TabIndex = 6
        '
        'lblChoice
        '
        Me.lblChoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChoice.BackColor = System.Drawing.Color.Transparent
        Me.lblChoice.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChoice.Location = New System.Drawing.Point(820, 37)
        Me.lblChoice.Name = "lblChoice"
        Me.lblChoice.Size = New System.Drawing.Size(155, 23)
        Me.lblChoice.TabIndex = 6
        Me.lblChoice.Text = "Choice"
        '
        'lblSRno
        '
        Me.lblSRno.BackColor = System.Drawing.Color.Transparent
        Me.lblSRno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSRno.Location = New System.Drawing.Point(11, 37)
        Me.lblSRno.Name = "lblSRno"
        Me.lblSRno.Size = New System.Drawing.Size(85, 23)
        Me.lblSRno.TabIndex = 5
        Me.lblSRno.Text = "S.No."
        '
        'lblOpt
        '
        Me.lblOpt.BackColor = System.Drawing.Color.Transparent
        Me.lblOpt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpt.Location = New System.Drawing.Point(756, 37)
        Me.lblOpt.Name = "lblOpt"
        Me.lblOpt.Size = New System.Drawing.Size(90, 23)
        Me.lblOpt.TabIndex = 4
        Me.lblOpt.Text = "Options"
        '
        'lblSub
        '
        Me.lblSub.BackColor = System.Drawing.Color.Transparent
        Me.lblSub.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSub.Location = New System.Drawing.Point(102, 37)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(654, 23)
        Me.lblSub.TabIndex = 3
        Me.lblSub.Text = "Description"
        '
        'panelMain
        '
        Me.panelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtEdit)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Location = New System.Drawing.Point(-1, 66)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(993, 437)
        Me.panelMain.TabIndex = 0
        '
        'txtEdit
        '
        Me.txtEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEdit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEdit.ForeColor = System.Drawing.Color.White
        Me.txtEdit.Location = New System.Drawing.Point(831, 20)
        Me.txtEdit.Name = "txtEdit"
        Me.txtEdit.Size = New System.Drawing.Size(161, 28)
        Me.txtEdit.TabIndex = 2
        '
        'DGV
        '
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 18)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(970, 401)
        Me.DGV.TabIndex = 1
        '
        'TreeViewUserSettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(994, 553)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TreeViewUserSettingForm"
        Me.Panel1.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblChoice As Label
    Friend WithEvents lblSRno As Label
    Friend WithEvents lblOpt As Label
    Friend WithEvents lblSub As Label
    Friend WithEvents panelMain As Panel
    Friend WithEvents txtEdit As TextBox
    Friend WithEvents DGV As DataGridView
End Class
