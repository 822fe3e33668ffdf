<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HospitalChargesForm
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
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.cmbGroup = New System.Windows.Forms.ComboBox()
        Me.cmbRoomType = New System.Windows.Forms.ComboBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.panelGrid = New System.Windows.Forms.Panel()
        Me.txtRoomRate = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtMaxDis = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.btnRateDel = New System.Windows.Forms.Button()
        Me.btnRateAdd = New System.Windows.Forms.Button()
        Me.RateDGV = New System.Windows.Forms.DataGridView()
        Me.txtRateComm = New System.Windows.Forms.TextBox()
        Me.txtRateEdit = New System.Windows.Forms.TextBox()
        Me.txtDisAllow = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtChName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelButton.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelGrid.SuspendLayout()
        Me.panelDetail.SuspendLayout()
        CType(Me.RateDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelButton
        '
        Me.panelButton.Controls.Add(Me.btnSave)
        Me.panelButton.Controls.Add(Me.btnExit)
        Me.panelButton.Controls.Add(Me.btnDelete)
        Me.panelButton.Controls.Add(Me.btnEdit)
        Me.panelButton.Controls.Add(Me.btnAdd)
        Me.panelButton.Location = New System.Drawing.Point(0, 254)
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
        'cmbGroup
        '
        Me.cmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGroup.FormattingEnabled = True
        Me.cmbGroup.Location = New System.Drawing.Point(148, 102)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(485, 28)
        Me.cmbGroup.TabIndex = 9
        '
        'cmbRoomType
        '
        Me.cmbRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRoomType.Enabled = False
        Me.cmbRoomType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRoomType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRoomType.FormattingEnabled = True
        Me.cmbRoomType.Items.AddRange(New Object() {"Consultant", "Reffered", "Both"})
        Me.cmbRoomType.Location = New System.Drawing.Point(300, 166)
        Me.cmbRoomType.Name = "cmbRoomType"
        Me.cmbRoomType.Size = New System.Drawing.Size(206, 28)
        Me.cmbRoomType.TabIndex = 11
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 38)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(983, 164)
        Me.DGV.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 24)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Chg. Group :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(159, 169)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 24)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Room Type  :"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(10, 4)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(598, 31)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Charge"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.Black
        Me.lblCity.Location = New System.Drawing.Point(614, 4)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(379, 31)
        Me.lblCity.TabIndex = 3
        Me.lblCity.Text = "Group"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelGrid
        '
        Me.panelGrid.Controls.Add(Me.lblCity)
        Me.panelGrid.Controls.Add(Me.lblName)
        Me.panelGrid.Controls.Add(Me.DGV)
        Me.panelGrid.Location = New System.Drawing.Point(0, 33)
        Me.panelGrid.Name = "panelGrid"
        Me.panelGrid.Size = New System.Drawing.Size(1006, 215)
        Me.panelGrid.TabIndex = 4
        '
        'txtRoomRate
        '
        Me.txtRoomRate.BackColor = System.Drawing.Color.Bisque
        Me.txtRoomRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoomRate.Enabled = False
        Me.txtRoomRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoomRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRoomRate.Location = New System.Drawing.Point(300, 200)
        Me.txtRoomRate.Name = "txtRoomRate"
        Me.txtRoomRate.Size = New System.Drawing.Size(149, 24)
        Me.txtRoomRate.TabIndex = 13
        Me.txtRoomRate.Text = "0.00"
        Me.txtRoomRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(159, 200)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(146, 24)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "Rate       :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.DarkBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 31)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "CHARGES MASTER"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxDis
        '
        Me.txtMaxDis.BackColor = System.Drawing.Color.Bisque
        Me.txtMaxDis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMaxDis.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxDis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMaxDis.Location = New System.Drawing.Point(449, 70)
        Me.txtMaxDis.Name = "txtMaxDis"
        Me.txtMaxDis.Size = New System.Drawing.Size(184, 24)
        Me.txtMaxDis.TabIndex = 5
        Me.txtMaxDis.Text = "0.00"
        Me.txtMaxDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(306, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 23)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Max Disc.  :"
        '
        'panelDetail
        '
        Me.panelDetail.Controls.Add(Me.btnRateDel)
        Me.panelDetail.Controls.Add(Me.btnRateAdd)
        Me.panelDetail.Controls.Add(Me.RateDGV)
        Me.panelDetail.Controls.Add(Me.txtRateComm)
        Me.panelDetail.Controls.Add(Me.txtRateEdit)
        Me.panelDetail.Controls.Add(Me.cmbGroup)
        Me.panelDetail.Controls.Add(Me.cmbRoomType)
        Me.panelDetail.Controls.Add(Me.Label3)
        Me.panelDetail.Controls.Add(Me.Label4)
        Me.panelDetail.Controls.Add(Me.txtRoomRate)
        Me.panelDetail.Controls.Add(Me.Label24)
        Me.panelDetail.Controls.Add(Me.txtMaxDis)
        Me.panelDetail.Controls.Add(Me.Label15)
        Me.panelDetail.Controls.Add(Me.txtDisAllow)
        Me.panelDetail.Controls.Add(Me.Label14)
        Me.panelDetail.Controls.Add(Me.txtChName)
        Me.panelDetail.Controls.Add(Me.Label8)
        Me.panelDetail.Controls.Add(Me.Label9)
        Me.panelDetail.Controls.Add(Me.Label10)
        Me.panelDetail.Location = New System.Drawing.Point(1, 302)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(1006, 241)
        Me.panelDetail.TabIndex = 6
        '
        'btnRateDel
        '
        Me.btnRateDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRateDel.Location = New System.Drawing.Point(584, 187)
        Me.btnRateDel.Name = "btnRateDel"
        Me.btnRateDel.Size = New System.Drawing.Size(49, 38)
        Me.btnRateDel.TabIndex = 66
        Me.btnRateDel.Text = "X"
        Me.btnRateDel.UseVisualStyleBackColor = True
        '
        'btnRateAdd
        '
        Me.btnRateAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateAdd.ForeColor = System.Drawing.Color.Green
        Me.btnRateAdd.Location = New System.Drawing.Point(584, 143)
        Me.btnRateAdd.Name = "btnRateAdd"
        Me.btnRateAdd.Size = New System.Drawing.Size(49, 38)
        Me.btnRateAdd.TabIndex = 65
        Me.btnRateAdd.Text = "+"
        Me.btnRateAdd.UseVisualStyleBackColor = True
        '
        'RateDGV
        '
        Me.RateDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RateDGV.Location = New System.Drawing.Point(651, 45)
        Me.RateDGV.Name = "RateDGV"
        Me.RateDGV.Size = New System.Drawing.Size(336, 193)
        Me.RateDGV.TabIndex = 64
        '
        'txtRateComm
        '
        Me.txtRateComm.BackColor = System.Drawing.Color.Bisque
        Me.txtRateComm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateComm.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateComm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRateComm.Location = New System.Drawing.Point(449, 40)
        Me.txtRateComm.Name = "txtRateComm"
        Me.txtRateComm.Size = New System.Drawing.Size(184, 24)
        Me.txtRateComm.TabIndex = 63
        Me.txtRateComm.Text = "0.00"
        Me.txtRateComm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateEdit
        '
        Me.txtRateEdit.BackColor = System.Drawing.Color.Bisque
        Me.txtRateEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateEdit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRateEdit.Location = New System.Drawing.Point(148, 40)
        Me.txtRateEdit.Name = "txtRateEdit"
        Me.txtRateEdit.ReadOnly = True
        Me.txtRateEdit.Size = New System.Drawing.Size(113, 24)
        Me.txtRateEdit.TabIndex = 62
        Me.txtRateEdit.Text = "Yes"
        '
        'txtDisAllow
        '
        Me.txtDisAllow.BackColor = System.Drawing.Color.Bisque
        Me.txtDisAllow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisAllow.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisAllow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDisAllow.Location = New System.Drawing.Point(148, 70)
        Me.txtDisAllow.Name = "txtDisAllow"
        Me.txtDisAllow.ReadOnly = True
        Me.txtDisAllow.Size = New System.Drawing.Size(113, 24)
        Me.txtDisAllow.TabIndex = 4
        Me.txtDisAllow.Text = "No"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(146, 24)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Disc.Allow :"
        '
        'txtChName
        '
        Me.txtChName.BackColor = System.Drawing.Color.Bisque
        Me.txtChName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtChName.Location = New System.Drawing.Point(148, 9)
        Me.txtChName.Name = "txtChName"
        Me.txtChName.Size = New System.Drawing.Size(841, 24)
        Me.txtChName.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(306, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 23)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Comm. Rate :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 39)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(146, 24)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Rate Edit  :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(146, 24)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Charge Name:"
        '
        'HospitalChargesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(1000, 558)
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.panelGrid)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "HospitalChargesForm"
        Me.Text = "HospitalChargesForm"
        Me.panelButton.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelGrid.ResumeLayout(False)
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        CType(Me.RateDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelButton As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents cmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents panelGrid As System.Windows.Forms.Panel
    Friend WithEvents txtRoomRate As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtMaxDis As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents panelDetail As System.Windows.Forms.Panel
    Friend WithEvents txtDisAllow As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtChName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRateEdit As System.Windows.Forms.TextBox
    Friend WithEvents txtRateComm As System.Windows.Forms.TextBox
    Friend WithEvents RateDGV As System.Windows.Forms.DataGridView
    Friend WithEvents btnRateDel As System.Windows.Forms.Button
    Friend WithEvents btnRateAdd As System.Windows.Forms.Button
End Class
