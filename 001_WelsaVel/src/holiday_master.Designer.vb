<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class holiday_master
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(holiday_master))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text_name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mst_date = New System.Windows.Forms.MaskedTextBox()
        Me.DGV_Holiday = New System.Windows.Forms.DataGridView()
        Me.Btn_ADD = New System.Windows.Forms.Button()
        Me.Btn_Exit = New System.Windows.Forms.Button()
        Me.Btn_updt = New System.Windows.Forms.Button()
        Me.Btn_Delt = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Srno = New System.Windows.Forms.Label()
        Me.lbl_hld_date = New System.Windows.Forms.Label()
        Me.lbl_Hld_name = New System.Windows.Forms.Label()
        Me.DTP = New System.Windows.Forms.DateTimePicker()
        Me.MTB_2 = New System.Windows.Forms.MaskedTextBox()
        Me.DTP_2 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.DGV_Holiday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Holiday Name"
        '
        'Text_name
        '
        Me.Text_name.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text_name.Location = New System.Drawing.Point(237, 58)
        Me.Text_name.Name = "Text_name"
        Me.Text_name.Size = New System.Drawing.Size(216, 26)
        Me.Text_name.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(488, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Enter Date"
        '
        'mst_date
        '
        Me.mst_date.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mst_date.Location = New System.Drawing.Point(655, 58)
        Me.mst_date.Mask = "00/00/0000"
        Me.mst_date.Name = "mst_date"
        Me.mst_date.Size = New System.Drawing.Size(166, 26)
        Me.mst_date.TabIndex = 1
        Me.mst_date.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DGV_Holiday
        '
        Me.DGV_Holiday.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Holiday.Location = New System.Drawing.Point(16, 166)
        Me.DGV_Holiday.Name = "DGV_Holiday"
        Me.DGV_Holiday.Size = New System.Drawing.Size(483, 209)
        Me.DGV_Holiday.TabIndex = 4
        '
        'Btn_ADD
        '
        Me.Btn_ADD.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_ADD.Location = New System.Drawing.Point(24, 466)
        Me.Btn_ADD.Name = "Btn_ADD"
        Me.Btn_ADD.Size = New System.Drawing.Size(228, 32)
        Me.Btn_ADD.TabIndex = 2
        Me.Btn_ADD.Text = "&Add"
        Me.Btn_ADD.UseVisualStyleBackColor = True
        '
        'Btn_Exit
        '
        Me.Btn_Exit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Exit.Location = New System.Drawing.Point(732, 466)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.Size = New System.Drawing.Size(228, 32)
        Me.Btn_Exit.TabIndex = 5
        Me.Btn_Exit.Text = "E&xit"
        Me.Btn_Exit.UseVisualStyleBackColor = True
        '
        'Btn_updt
        '
        Me.Btn_updt.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_updt.Location = New System.Drawing.Point(260, 466)
        Me.Btn_updt.Name = "Btn_updt"
        Me.Btn_updt.Size = New System.Drawing.Size(228, 32)
        Me.Btn_updt.TabIndex = 3
        Me.Btn_updt.Text = "&Update"
        Me.Btn_updt.UseVisualStyleBackColor = True
        '
        'Btn_Delt
        '
        Me.Btn_Delt.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Delt.Location = New System.Drawing.Point(496, 466)
        Me.Btn_Delt.Name = "Btn_Delt"
        Me.Btn_Delt.Size = New System.Drawing.Size(228, 32)
        Me.Btn_Delt.TabIndex = 4
        Me.Btn_Delt.Text = "&Delete"
        Me.Btn_Delt.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Blue
        Me.Panel1.Controls.Add(Me.lbl_Srno)
        Me.Panel1.Controls.Add(Me.lbl_hld_date)
        Me.Panel1.Controls.Add(Me.lbl_Hld_name)
        Me.Panel1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(16, 124)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 36)
        Me.Panel1.TabIndex = 9
        '
        'lbl_Srno
        '
        Me.lbl_Srno.Location = New System.Drawing.Point(45, 0)
        Me.lbl_Srno.Name = "lbl_Srno"
        Me.lbl_Srno.Size = New System.Drawing.Size(62, 33)
        Me.lbl_Srno.TabIndex = 2
        Me.lbl_Srno.Text = "Sr.no"
        Me.lbl_Srno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_hld_date
        '
        Me.lbl_hld_date.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_hld_date.Location = New System.Drawing.Point(606, 0)
        Me.lbl_hld_date.Name = "lbl_hld_date"
        Me.lbl_hld_date.Size = New System.Drawing.Size(251, 33)
        Me.lbl_hld_date.TabIndex = 1
        Me.lbl_hld_date.Text = "Holiday Date"
        Me.lbl_hld_date.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Hld_name
        '
        Me.lbl_Hld_name.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hld_name.Location = New System.Drawing.Point(113, 0)
        Me.lbl_Hld_name.Name = "lbl_Hld_name"
        Me.lbl_Hld_name.Size = New System.Drawing.Size(366, 33)
        Me.lbl_Hld_name.TabIndex = 0
        Me.lbl_Hld_name.Text = "Holiday Name"
        Me.lbl_Hld_name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTP
        '
        Me.DTP.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DTP.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP.Location = New System.Drawing.Point(827, 58)
        Me.DTP.Name = "DTP"
        Me.DTP.Size = New System.Drawing.Size(20, 26)
        Me.DTP.TabIndex = 10
        '
        'MTB_2
        '
        Me.MTB_2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MTB_2.Location = New System.Drawing.Point(653, 178)
        Me.MTB_2.Mask = "00/00/0000"
        Me.MTB_2.Name = "MTB_2"
        Me.MTB_2.Size = New System.Drawing.Size(166, 26)
        Me.MTB_2.TabIndex = 11
        Me.MTB_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MTB_2.ValidatingType = GetType(Date)
        Me.MTB_2.Visible = False
        '
        'DTP_2
        '
        Me.DTP_2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DTP_2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_2.Location = New System.Drawing.Point(822, 178)
        Me.DTP_2.Name = "DTP_2"
        Me.DTP_2.Size = New System.Drawing.Size(20, 26)
        Me.DTP_2.TabIndex = 12
        Me.DTP_2.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(988, 35)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Holiday Master"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'holiday_master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(984, 543)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DTP_2)
        Me.Controls.Add(Me.MTB_2)
        Me.Controls.Add(Me.DTP)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Btn_Delt)
        Me.Controls.Add(Me.Btn_updt)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_ADD)
        Me.Controls.Add(Me.DGV_Holiday)
        Me.Controls.Add(Me.mst_date)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Text_name)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "holiday_master"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Holiday Master"
        CType(Me.DGV_Holiday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Text_name As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents mst_date As MaskedTextBox
    Friend WithEvents DGV_Holiday As DataGridView
    Friend WithEvents Btn_ADD As Button
    Friend WithEvents Btn_Exit As Button
    Friend WithEvents Btn_updt As Button
    Friend WithEvents Btn_Delt As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbl_hld_date As Label
    Friend WithEvents lbl_Hld_name As Label
    Friend WithEvents lbl_Srno As Label
    Friend WithEvents DTP As DateTimePicker
    Friend WithEvents MTB_2 As MaskedTextBox
    Friend WithEvents DTP_2 As DateTimePicker
    Friend WithEvents Label3 As Label
End Class
