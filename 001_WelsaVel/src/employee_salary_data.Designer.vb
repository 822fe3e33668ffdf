<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class employee_salary_data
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(employee_salary_data))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCl = New System.Windows.Forms.MaskedTextBox
        Me.txtPl = New System.Windows.Forms.MaskedTextBox
        Me.txtUnL = New System.Windows.Forms.MaskedTextBox
        Me.txtHD = New System.Windows.Forms.MaskedTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtSalary = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl_per_hr = New System.Windows.Forms.Label
        Me.btnQuit = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dtp_chkIn = New System.Windows.Forms.DateTimePicker
        Me.dtp_chkout = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDepart = New System.Windows.Forms.TextBox
        Me.txtDesig = New System.Windows.Forms.TextBox
        Me.txtClCls = New System.Windows.Forms.MaskedTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Employee Name  :"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(179, 54)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(349, 19)
        Me.txtName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 183)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "CL  opening    :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Total PL       :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 247)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Unpaid Leave   :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 311)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Total Salary   :"
        '
        'txtCl
        '
        Me.txtCl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCl.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCl.ForeColor = System.Drawing.Color.Blue
        Me.txtCl.Location = New System.Drawing.Point(181, 181)
        Me.txtCl.Mask = "00"
        Me.txtCl.Name = "txtCl"
        Me.txtCl.Size = New System.Drawing.Size(77, 19)
        Me.txtCl.TabIndex = 5
        Me.txtCl.Text = "00"
        Me.txtCl.ValidatingType = GetType(Integer)
        '
        'txtPl
        '
        Me.txtPl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPl.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPl.ForeColor = System.Drawing.Color.Blue
        Me.txtPl.Location = New System.Drawing.Point(179, 214)
        Me.txtPl.Mask = "00"
        Me.txtPl.Name = "txtPl"
        Me.txtPl.Size = New System.Drawing.Size(198, 19)
        Me.txtPl.TabIndex = 6
        Me.txtPl.Text = "00"
        Me.txtPl.ValidatingType = GetType(Integer)
        '
        'txtUnL
        '
        Me.txtUnL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnL.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnL.ForeColor = System.Drawing.Color.Blue
        Me.txtUnL.Location = New System.Drawing.Point(179, 246)
        Me.txtUnL.Mask = "00"
        Me.txtUnL.Name = "txtUnL"
        Me.txtUnL.Size = New System.Drawing.Size(198, 19)
        Me.txtUnL.TabIndex = 7
        Me.txtUnL.Tag = ""
        Me.txtUnL.Text = "00"
        Me.txtUnL.ValidatingType = GetType(Integer)
        '
        'txtHD
        '
        Me.txtHD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHD.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHD.ForeColor = System.Drawing.Color.Blue
        Me.txtHD.Location = New System.Drawing.Point(179, 278)
        Me.txtHD.Mask = "00"
        Me.txtHD.Name = "txtHD"
        Me.txtHD.Size = New System.Drawing.Size(198, 19)
        Me.txtHD.TabIndex = 8
        Me.txtHD.Text = "00"
        Me.txtHD.ValidatingType = GetType(Integer)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Total HD       :"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(156, 352)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(102, 31)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtSalary
        '
        Me.txtSalary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalary.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalary.ForeColor = System.Drawing.Color.Blue
        Me.txtSalary.Location = New System.Drawing.Point(179, 310)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(200, 19)
        Me.txtSalary.TabIndex = 9
        Me.txtSalary.Text = "0.00"
        Me.txtSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(560, 30)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "EMPLOYEE SALARY"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_per_hr
        '
        Me.lbl_per_hr.AutoSize = True
        Me.lbl_per_hr.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_per_hr.Location = New System.Drawing.Point(383, 311)
        Me.lbl_per_hr.Name = "lbl_per_hr"
        Me.lbl_per_hr.Size = New System.Drawing.Size(44, 17)
        Me.lbl_per_hr.TabIndex = 19
        Me.lbl_per_hr.Text = "/ Hr"
        Me.lbl_per_hr.Visible = False
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(292, 352)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(102, 31)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtClCls)
        Me.Panel1.Controls.Add(Me.dtp_chkIn)
        Me.Panel1.Controls.Add(Me.dtp_chkout)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.lbl_per_hr)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDepart)
        Me.Panel1.Controls.Add(Me.txtDesig)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.txtSalary)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btnQuit)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtCl)
        Me.Panel1.Controls.Add(Me.txtHD)
        Me.Panel1.Controls.Add(Me.txtPl)
        Me.Panel1.Controls.Add(Me.txtUnL)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 400)
        Me.Panel1.TabIndex = 0
        '
        'dtp_chkIn
        '
        Me.dtp_chkIn.CustomFormat = "hh:mm tt"
        Me.dtp_chkIn.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_chkIn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkIn.Location = New System.Drawing.Point(179, 147)
        Me.dtp_chkIn.Name = "dtp_chkIn"
        Me.dtp_chkIn.ShowUpDown = True
        Me.dtp_chkIn.Size = New System.Drawing.Size(112, 24)
        Me.dtp_chkIn.TabIndex = 3
        '
        'dtp_chkout
        '
        Me.dtp_chkout.CustomFormat = "hh:mm tt"
        Me.dtp_chkout.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_chkout.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkout.Location = New System.Drawing.Point(414, 147)
        Me.dtp_chkout.Name = "dtp_chkout"
        Me.dtp_chkout.ShowUpDown = True
        Me.dtp_chkout.Size = New System.Drawing.Size(114, 24)
        Me.dtp_chkout.TabIndex = 4
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(316, 151)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 17)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Out Time :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(24, 151)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 17)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Check In Time  :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 17)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Department     :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Designation    :"
        '
        'txtDepart
        '
        Me.txtDepart.BackColor = System.Drawing.Color.White
        Me.txtDepart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDepart.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepart.Location = New System.Drawing.Point(179, 118)
        Me.txtDepart.Name = "txtDepart"
        Me.txtDepart.Size = New System.Drawing.Size(349, 19)
        Me.txtDepart.TabIndex = 2
        '
        'txtDesig
        '
        Me.txtDesig.BackColor = System.Drawing.Color.White
        Me.txtDesig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesig.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesig.Location = New System.Drawing.Point(179, 86)
        Me.txtDesig.Name = "txtDesig"
        Me.txtDesig.Size = New System.Drawing.Size(349, 19)
        Me.txtDesig.TabIndex = 1
        '
        'txtClCls
        '
        Me.txtClCls.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClCls.Enabled = False
        Me.txtClCls.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClCls.ForeColor = System.Drawing.Color.Blue
        Me.txtClCls.Location = New System.Drawing.Point(414, 183)
        Me.txtClCls.Mask = "00"
        Me.txtClCls.Name = "txtClCls"
        Me.txtClCls.Size = New System.Drawing.Size(77, 19)
        Me.txtClCls.TabIndex = 24
        Me.txtClCls.Text = "00"
        Me.txtClCls.ValidatingType = GetType(Integer)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(316, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 17)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Closing  :"
        '
        'employee_salary_data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "employee_salary_data"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCl As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPl As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUnL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents lbl_per_hr As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtp_chkIn As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_chkout As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDepart As System.Windows.Forms.TextBox
    Friend WithEvents txtDesig As System.Windows.Forms.TextBox
    Friend WithEvents txtClCls As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
