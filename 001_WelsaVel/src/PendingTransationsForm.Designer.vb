<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PendingTransationsForm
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
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.DGV_MenuPend = New System.Windows.Forms.DataGridView()
        Me.lblCommandInfo = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_MenuPend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(640, 30)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "PENDING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Controls.Add(Me.DGV_MenuPend)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 30)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(640, 350)
        Me.panelMain.TabIndex = 1
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Location = New System.Drawing.Point(180, 0)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(458, 348)
        Me.DGV.TabIndex = 1
        '
        'DGV_MenuPend
        '
        Me.DGV_MenuPend.AllowUserToAddRows = False
        Me.DGV_MenuPend.AllowUserToDeleteRows = False
        Me.DGV_MenuPend.AllowUserToResizeRows = False
        Me.DGV_MenuPend.BackgroundColor = System.Drawing.Color.White
        Me.DGV_MenuPend.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_MenuPend.ColumnHeadersVisible = False
        Me.DGV_MenuPend.Dock = System.Windows.Forms.DockStyle.Left
        Me.DGV_MenuPend.Location = New System.Drawing.Point(0, 0)
        Me.DGV_MenuPend.MultiSelect = False
        Me.DGV_MenuPend.Name = "DGV_MenuPend"
        Me.DGV_MenuPend.ReadOnly = True
        Me.DGV_MenuPend.RowHeadersVisible = False
        Me.DGV_MenuPend.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_MenuPend.Size = New System.Drawing.Size(180, 348)
        Me.DGV_MenuPend.TabIndex = 0
        '
        'lblCommandInfo
        '
        Me.lblCommandInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCommandInfo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCommandInfo.Location = New System.Drawing.Point(0, 380)
        Me.lblCommandInfo.Name = "lblCommandInfo"
        Me.lblCommandInfo.Size = New System.Drawing.Size(640, 20)
        Me.lblCommandInfo.TabIndex = 2
        Me.lblCommandInfo.Text = "Select/Unselect(SpaceBar), Enter-Load, Esc-Back"
        Me.lblCommandInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PendingTransationsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblCommandInfo)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PendingTransationsForm"
        Me.panelMain.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_MenuPend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_MenuPend As System.Windows.Forms.DataGridView
    Friend WithEvents lblCommandInfo As System.Windows.Forms.Label
End Class
