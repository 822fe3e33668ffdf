<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalaryTemplateUpdateForm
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
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.DGV_SALARY = New System.Windows.Forms.DataGridView()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFormula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelSave.SuspendLayout()
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.Green
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label11)
        Me.panelSave.Controls.Add(Me.btnQuit)
        Me.panelSave.Controls.Add(Me.btnSave)
        Me.panelSave.Location = New System.Drawing.Point(345, 344)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(258, 100)
        Me.panelSave.TabIndex = 29
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(256, 30)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "SAVE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(134, 50)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(102, 31)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(26, 50)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(102, 31)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'DGV_SALARY
        '
        Me.DGV_SALARY.AllowUserToAddRows = False
        Me.DGV_SALARY.AllowUserToResizeColumns = False
        Me.DGV_SALARY.AllowUserToResizeRows = False
        Me.DGV_SALARY.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SALARY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SALARY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SALARY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colSno, Me.colType, Me.colHead, Me.colFormula})
        Me.DGV_SALARY.Location = New System.Drawing.Point(2, 30)
        Me.DGV_SALARY.Name = "DGV_SALARY"
        Me.DGV_SALARY.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV_SALARY.Size = New System.Drawing.Size(715, 462)
        Me.DGV_SALARY.TabIndex = 28
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelSave)
        Me.panelMain.Controls.Add(Me.panelShadow)
        Me.panelMain.Controls.Add(Me.Label7)
        Me.panelMain.Controls.Add(Me.DGV_SALARY)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(726, 497)
        Me.panelMain.TabIndex = 30
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(362, 361)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(258, 100)
        Me.panelShadow.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(724, 30)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "EMPLOYEE MASTER"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 30
        '
        'colSno
        '
        Me.colSno.HeaderText = "SNo"
        Me.colSno.Name = "colSno"
        Me.colSno.Width = 35
        '
        'colType
        '
        Me.colType.HeaderText = "Col."
        Me.colType.Name = "colType"
        Me.colType.Width = 35
        '
        'colHead
        '
        Me.colHead.HeaderText = "Head"
        Me.colHead.Name = "colHead"
        Me.colHead.Width = 250
        '
        'colFormula
        '
        Me.colFormula.HeaderText = "Formula"
        Me.colFormula.Name = "colFormula"
        Me.colFormula.Width = 300
        '
        'SalaryTemplateUpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(726, 497)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SalaryTemplateUpdateForm"
        Me.panelSave.ResumeLayout(False)
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents DGV_SALARY As System.Windows.Forms.DataGridView
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colSno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHead As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFormula As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
