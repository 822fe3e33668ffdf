<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiagnosisSubLabMasterForm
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
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.txtRepName = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAcName = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtLabMst = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLabname = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblName = New System.Windows.Forms.Label()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblLabType = New System.Windows.Forms.Label()
        Me.lblAcName = New System.Windows.Forms.Label()
        Me.panelGrid = New System.Windows.Forms.Panel()
        Me.lblRepName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelDetail.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelButton.SuspendLayout()
        Me.panelGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelDetail
        '
        Me.panelDetail.Controls.Add(Me.txtRepName)
        Me.panelDetail.Controls.Add(Me.Label22)
        Me.panelDetail.Controls.Add(Me.txtRemark)
        Me.panelDetail.Controls.Add(Me.Label16)
        Me.panelDetail.Controls.Add(Me.txtAcName)
        Me.panelDetail.Controls.Add(Me.Label15)
        Me.panelDetail.Controls.Add(Me.txtLabMst)
        Me.panelDetail.Controls.Add(Me.Label14)
        Me.panelDetail.Controls.Add(Me.txtLabname)
        Me.panelDetail.Controls.Add(Me.Label10)
        Me.panelDetail.Location = New System.Drawing.Point(25, 301)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(1006, 239)
        Me.panelDetail.TabIndex = 6
        '
        'txtRepName
        '
        Me.txtRepName.BackColor = System.Drawing.Color.Bisque
        Me.txtRepName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRepName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRepName.Location = New System.Drawing.Point(148, 100)
        Me.txtRepName.Name = "txtRepName"
        Me.txtRepName.Size = New System.Drawing.Size(455, 24)
        Me.txtRepName.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 100)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 24)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Report Type:"
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.Bisque
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRemark.Location = New System.Drawing.Point(148, 132)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(455, 24)
        Me.txtRemark.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 133)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(146, 23)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Remark     :"
        '
        'txtAcName
        '
        Me.txtAcName.BackColor = System.Drawing.Color.Bisque
        Me.txtAcName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAcName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAcName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAcName.Location = New System.Drawing.Point(148, 70)
        Me.txtAcName.Name = "txtAcName"
        Me.txtAcName.ReadOnly = True
        Me.txtAcName.Size = New System.Drawing.Size(455, 24)
        Me.txtAcName.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(146, 24)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Credit A/c.:"
        '
        'txtLabMst
        '
        Me.txtLabMst.BackColor = System.Drawing.Color.Bisque
        Me.txtLabMst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabMst.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabMst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLabMst.Location = New System.Drawing.Point(148, 40)
        Me.txtLabMst.Name = "txtLabMst"
        Me.txtLabMst.ReadOnly = True
        Me.txtLabMst.Size = New System.Drawing.Size(455, 24)
        Me.txtLabMst.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(146, 24)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Lab Type   :"
        '
        'txtLabname
        '
        Me.txtLabname.BackColor = System.Drawing.Color.Bisque
        Me.txtLabname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabname.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabname.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLabname.Location = New System.Drawing.Point(148, 9)
        Me.txtLabname.Name = "txtLabname"
        Me.txtLabname.Size = New System.Drawing.Size(455, 24)
        Me.txtLabname.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(146, 24)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Speciality :"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 38)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(983, 164)
        Me.DGV.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(10, 4)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(245, 31)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelButton
        '
        Me.panelButton.Controls.Add(Me.btnSave)
        Me.panelButton.Controls.Add(Me.btnExit)
        Me.panelButton.Controls.Add(Me.btnDelete)
        Me.panelButton.Controls.Add(Me.btnEdit)
        Me.panelButton.Controls.Add(Me.btnAdd)
        Me.panelButton.Location = New System.Drawing.Point(24, 253)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(1006, 42)
        Me.panelButton.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(599, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(106, 36)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Blue
        Me.btnExit.Location = New System.Drawing.Point(748, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 36)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.White
        Me.btnDelete.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.Blue
        Me.btnDelete.Location = New System.Drawing.Point(450, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(106, 36)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.White
        Me.btnEdit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.Blue
        Me.btnEdit.Location = New System.Drawing.Point(301, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(106, 36)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(152, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(106, 36)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'lblLabType
        '
        Me.lblLabType.BackColor = System.Drawing.Color.Transparent
        Me.lblLabType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabType.ForeColor = System.Drawing.Color.Black
        Me.lblLabType.Location = New System.Drawing.Point(255, 4)
        Me.lblLabType.Name = "lblLabType"
        Me.lblLabType.Size = New System.Drawing.Size(245, 31)
        Me.lblLabType.TabIndex = 3
        Me.lblLabType.Text = "Lab Type"
        Me.lblLabType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAcName
        '
        Me.lblAcName.BackColor = System.Drawing.Color.Transparent
        Me.lblAcName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcName.ForeColor = System.Drawing.Color.Black
        Me.lblAcName.Location = New System.Drawing.Point(500, 4)
        Me.lblAcName.Name = "lblAcName"
        Me.lblAcName.Size = New System.Drawing.Size(245, 31)
        Me.lblAcName.TabIndex = 4
        Me.lblAcName.Text = "Credit A/c"
        Me.lblAcName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelGrid
        '
        Me.panelGrid.Controls.Add(Me.lblRepName)
        Me.panelGrid.Controls.Add(Me.lblAcName)
        Me.panelGrid.Controls.Add(Me.lblLabType)
        Me.panelGrid.Controls.Add(Me.lblName)
        Me.panelGrid.Controls.Add(Me.DGV)
        Me.panelGrid.Location = New System.Drawing.Point(24, 32)
        Me.panelGrid.Name = "panelGrid"
        Me.panelGrid.Size = New System.Drawing.Size(1006, 215)
        Me.panelGrid.TabIndex = 3
        '
        'lblRepName
        '
        Me.lblRepName.BackColor = System.Drawing.Color.Transparent
        Me.lblRepName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepName.ForeColor = System.Drawing.Color.Black
        Me.lblRepName.Location = New System.Drawing.Point(745, 4)
        Me.lblRepName.Name = "lblRepName"
        Me.lblRepName.Size = New System.Drawing.Size(245, 31)
        Me.lblRepName.TabIndex = 4
        Me.lblRepName.Text = "Report Type"
        Me.lblRepName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.DarkBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1135, 31)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "SPECIALITY MASTER"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DiagnosisSubLabMasterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1135, 554)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.panelGrid)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DiagnosisSubLabMasterForm"
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelButton.ResumeLayout(False)
        Me.panelGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelDetail As System.Windows.Forms.Panel
    Friend WithEvents txtRepName As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtAcName As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtLabMst As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtLabname As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents panelButton As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblLabType As System.Windows.Forms.Label
    Friend WithEvents lblAcName As System.Windows.Forms.Label
    Friend WithEvents panelGrid As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblRepName As System.Windows.Forms.Label
End Class
