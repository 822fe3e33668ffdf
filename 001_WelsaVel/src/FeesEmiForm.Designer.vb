<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FeesEmiForm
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
        Me.txtSName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblContactNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFatherName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.panelFees = New System.Windows.Forms.Panel()
        Me.panelFeesDGV = New System.Windows.Forms.Panel()
        Me.txtNetFees = New System.Windows.Forms.TextBox()
        Me.txtDisA = New System.Windows.Forms.TextBox()
        Me.txtDisP = New System.Windows.Forms.TextBox()
        Me.txtFees = New System.Windows.Forms.TextBox()
        Me.txtSection = New System.Windows.Forms.TextBox()
        Me.txtCourseName = New System.Windows.Forms.TextBox()
        Me.DGV_Course = New System.Windows.Forms.DataGridView()
        Me.lblNetAmoun = New System.Windows.Forms.Label()
        Me.lblDAmo = New System.Windows.Forms.Label()
        Me.lblDPer = New System.Windows.Forms.Label()
        Me.lblFees = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblCourseName = New System.Windows.Forms.Label()
        Me.lblSno = New System.Windows.Forms.Label()
        Me.panelFees.SuspendLayout()
        Me.panelFeesDGV.SuspendLayout()
        CType(Me.DGV_Course, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(866, 28)
        Me.lblTitle.TabIndex = 95
        Me.lblTitle.Text = "FEES EMI CARD"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSName
        '
        Me.txtSName.AcceptsReturn = True
        Me.txtSName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSName.ForeColor = System.Drawing.Color.Blue
        Me.txtSName.Location = New System.Drawing.Point(171, 51)
        Me.txtSName.MaxLength = 0
        Me.txtSName.Name = "txtSName"
        Me.txtSName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSName.Size = New System.Drawing.Size(285, 22)
        Me.txtSName.TabIndex = 92
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(169, 22)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Student Name  :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(169, 22)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "Contact No.   :"
        '
        'lblContactNo
        '
        Me.lblContactNo.BackColor = System.Drawing.Color.Transparent
        Me.lblContactNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContactNo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactNo.ForeColor = System.Drawing.Color.Blue
        Me.lblContactNo.Location = New System.Drawing.Point(168, 86)
        Me.lblContactNo.Name = "lblContactNo"
        Me.lblContactNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContactNo.Size = New System.Drawing.Size(468, 22)
        Me.lblContactNo.TabIndex = 94
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(11, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(169, 22)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Father Name   :"
        '
        'lblFatherName
        '
        Me.lblFatherName.BackColor = System.Drawing.Color.Transparent
        Me.lblFatherName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFatherName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFatherName.ForeColor = System.Drawing.Color.Blue
        Me.lblFatherName.Location = New System.Drawing.Point(168, 114)
        Me.lblFatherName.Name = "lblFatherName"
        Me.lblFatherName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFatherName.Size = New System.Drawing.Size(468, 22)
        Me.lblFatherName.TabIndex = 94
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(11, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(169, 22)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Address       :"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblAddress.Location = New System.Drawing.Point(168, 147)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(468, 22)
        Me.lblAddress.TabIndex = 94
        '
        'panelFees
        '
        Me.panelFees.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFees.Controls.Add(Me.panelFeesDGV)
        Me.panelFees.Controls.Add(Me.lblNetAmoun)
        Me.panelFees.Controls.Add(Me.lblDAmo)
        Me.panelFees.Controls.Add(Me.lblDPer)
        Me.panelFees.Controls.Add(Me.lblFees)
        Me.panelFees.Controls.Add(Me.lblSection)
        Me.panelFees.Controls.Add(Me.lblCourseName)
        Me.panelFees.Controls.Add(Me.lblSno)
        Me.panelFees.Location = New System.Drawing.Point(14, 194)
        Me.panelFees.Name = "panelFees"
        Me.panelFees.Size = New System.Drawing.Size(784, 316)
        Me.panelFees.TabIndex = 96
        '
        'panelFeesDGV
        '
        Me.panelFeesDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFeesDGV.Controls.Add(Me.txtNetFees)
        Me.panelFeesDGV.Controls.Add(Me.txtDisA)
        Me.panelFeesDGV.Controls.Add(Me.txtDisP)
        Me.panelFeesDGV.Controls.Add(Me.txtFees)
        Me.panelFeesDGV.Controls.Add(Me.txtSection)
        Me.panelFeesDGV.Controls.Add(Me.txtCourseName)
        Me.panelFeesDGV.Controls.Add(Me.DGV_Course)
        Me.panelFeesDGV.Location = New System.Drawing.Point(-1, 26)
        Me.panelFeesDGV.Name = "panelFeesDGV"
        Me.panelFeesDGV.Size = New System.Drawing.Size(784, 289)
        Me.panelFeesDGV.TabIndex = 78
        '
        'txtNetFees
        '
        Me.txtNetFees.AcceptsReturn = True
        Me.txtNetFees.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNetFees.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetFees.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetFees.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetFees.ForeColor = System.Drawing.Color.Blue
        Me.txtNetFees.Location = New System.Drawing.Point(643, 2)
        Me.txtNetFees.MaxLength = 0
        Me.txtNetFees.Name = "txtNetFees"
        Me.txtNetFees.ReadOnly = True
        Me.txtNetFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetFees.Size = New System.Drawing.Size(104, 22)
        Me.txtNetFees.TabIndex = 5
        Me.txtNetFees.Text = "0.00"
        Me.txtNetFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDisA
        '
        Me.txtDisA.AcceptsReturn = True
        Me.txtDisA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDisA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisA.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisA.ForeColor = System.Drawing.Color.Blue
        Me.txtDisA.Location = New System.Drawing.Point(584, 3)
        Me.txtDisA.MaxLength = 0
        Me.txtDisA.Name = "txtDisA"
        Me.txtDisA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisA.Size = New System.Drawing.Size(62, 22)
        Me.txtDisA.TabIndex = 4
        Me.txtDisA.Text = "0.00"
        Me.txtDisA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDisP
        '
        Me.txtDisP.AcceptsReturn = True
        Me.txtDisP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDisP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisP.ForeColor = System.Drawing.Color.Blue
        Me.txtDisP.Location = New System.Drawing.Point(536, 1)
        Me.txtDisP.MaxLength = 0
        Me.txtDisP.Name = "txtDisP"
        Me.txtDisP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisP.Size = New System.Drawing.Size(42, 22)
        Me.txtDisP.TabIndex = 3
        Me.txtDisP.Text = "0.00"
        Me.txtDisP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFees
        '
        Me.txtFees.AcceptsReturn = True
        Me.txtFees.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFees.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFees.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFees.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFees.ForeColor = System.Drawing.Color.Blue
        Me.txtFees.Location = New System.Drawing.Point(432, 2)
        Me.txtFees.MaxLength = 0
        Me.txtFees.Name = "txtFees"
        Me.txtFees.ReadOnly = True
        Me.txtFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFees.Size = New System.Drawing.Size(98, 22)
        Me.txtFees.TabIndex = 2
        Me.txtFees.Text = "0.00"
        Me.txtFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSection
        '
        Me.txtSection.AcceptsReturn = True
        Me.txtSection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSection.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSection.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSection.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSection.ForeColor = System.Drawing.Color.Blue
        Me.txtSection.Location = New System.Drawing.Point(329, 3)
        Me.txtSection.MaxLength = 0
        Me.txtSection.Name = "txtSection"
        Me.txtSection.ReadOnly = True
        Me.txtSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSection.Size = New System.Drawing.Size(98, 22)
        Me.txtSection.TabIndex = 1
        Me.txtSection.Text = "A"
        '
        'txtCourseName
        '
        Me.txtCourseName.AcceptsReturn = True
        Me.txtCourseName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCourseName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCourseName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCourseName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourseName.ForeColor = System.Drawing.Color.Blue
        Me.txtCourseName.Location = New System.Drawing.Point(27, 2)
        Me.txtCourseName.MaxLength = 0
        Me.txtCourseName.Name = "txtCourseName"
        Me.txtCourseName.ReadOnly = True
        Me.txtCourseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCourseName.Size = New System.Drawing.Size(296, 22)
        Me.txtCourseName.TabIndex = 0
        '
        'DGV_Course
        '
        Me.DGV_Course.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Course.Location = New System.Drawing.Point(3, 10)
        Me.DGV_Course.Name = "DGV_Course"
        Me.DGV_Course.Size = New System.Drawing.Size(45, 12)
        Me.DGV_Course.TabIndex = 10
        '
        'lblNetAmoun
        '
        Me.lblNetAmoun.BackColor = System.Drawing.Color.Transparent
        Me.lblNetAmoun.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNetAmoun.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmoun.ForeColor = System.Drawing.Color.Black
        Me.lblNetAmoun.Location = New System.Drawing.Point(620, 1)
        Me.lblNetAmoun.Name = "lblNetAmoun"
        Me.lblNetAmoun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNetAmoun.Size = New System.Drawing.Size(157, 20)
        Me.lblNetAmoun.TabIndex = 77
        Me.lblNetAmoun.Text = "Remark"
        Me.lblNetAmoun.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDAmo
        '
        Me.lblDAmo.BackColor = System.Drawing.Color.Transparent
        Me.lblDAmo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDAmo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDAmo.ForeColor = System.Drawing.Color.Black
        Me.lblDAmo.Location = New System.Drawing.Point(498, 1)
        Me.lblDAmo.Name = "lblDAmo"
        Me.lblDAmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDAmo.Size = New System.Drawing.Size(120, 20)
        Me.lblDAmo.TabIndex = 77
        Me.lblDAmo.Text = "Rec.Amount"
        Me.lblDAmo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDPer
        '
        Me.lblDPer.BackColor = System.Drawing.Color.Transparent
        Me.lblDPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDPer.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDPer.ForeColor = System.Drawing.Color.Black
        Me.lblDPer.Location = New System.Drawing.Point(382, 1)
        Me.lblDPer.Name = "lblDPer"
        Me.lblDPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDPer.Size = New System.Drawing.Size(117, 20)
        Me.lblDPer.TabIndex = 77
        Me.lblDPer.Text = "Rec.Date"
        Me.lblDPer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFees
        '
        Me.lblFees.BackColor = System.Drawing.Color.Transparent
        Me.lblFees.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFees.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFees.ForeColor = System.Drawing.Color.Black
        Me.lblFees.Location = New System.Drawing.Point(281, 1)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFees.Size = New System.Drawing.Size(101, 20)
        Me.lblFees.TabIndex = 77
        Me.lblFees.Text = "Amount"
        Me.lblFees.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSection
        '
        Me.lblSection.BackColor = System.Drawing.Color.Transparent
        Me.lblSection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection.ForeColor = System.Drawing.Color.Black
        Me.lblSection.Location = New System.Drawing.Point(140, 1)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection.Size = New System.Drawing.Size(141, 20)
        Me.lblSection.TabIndex = 77
        Me.lblSection.Text = "Fees Under"
        Me.lblSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCourseName
        '
        Me.lblCourseName.BackColor = System.Drawing.Color.Transparent
        Me.lblCourseName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCourseName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCourseName.ForeColor = System.Drawing.Color.Black
        Me.lblCourseName.Location = New System.Drawing.Point(28, 1)
        Me.lblCourseName.Name = "lblCourseName"
        Me.lblCourseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCourseName.Size = New System.Drawing.Size(112, 20)
        Me.lblCourseName.TabIndex = 77
        Me.lblCourseName.Text = "Date"
        Me.lblCourseName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSno
        '
        Me.lblSno.BackColor = System.Drawing.Color.Transparent
        Me.lblSno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSno.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSno.ForeColor = System.Drawing.Color.Black
        Me.lblSno.Location = New System.Drawing.Point(0, 1)
        Me.lblSno.Name = "lblSno"
        Me.lblSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSno.Size = New System.Drawing.Size(28, 20)
        Me.lblSno.TabIndex = 77
        Me.lblSno.Text = "SN"
        Me.lblSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FeesEmiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(866, 544)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFees)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtSName)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblFatherName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblContactNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FeesEmiForm"
        Me.panelFees.ResumeLayout(False)
        Me.panelFeesDGV.ResumeLayout(False)
        Me.panelFeesDGV.PerformLayout()
        CType(Me.DGV_Course, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblTitle As Label
    Public WithEvents txtSName As TextBox
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents lblContactNo As Label
    Public WithEvents Label3 As Label
    Public WithEvents lblFatherName As Label
    Public WithEvents Label4 As Label
    Public WithEvents lblAddress As Label
    Friend WithEvents panelFees As Panel
    Friend WithEvents panelFeesDGV As Panel
    Public WithEvents txtNetFees As TextBox
    Public WithEvents txtDisA As TextBox
    Public WithEvents txtDisP As TextBox
    Public WithEvents txtFees As TextBox
    Public WithEvents txtSection As TextBox
    Public WithEvents txtCourseName As TextBox
    Friend WithEvents DGV_Course As DataGridView
    Public WithEvents lblNetAmoun As Label
    Public WithEvents lblDAmo As Label
    Public WithEvents lblDPer As Label
    Public WithEvents lblFees As Label
    Public WithEvents lblSection As Label
    Public WithEvents lblCourseName As Label
    Public WithEvents lblSno As Label
End Class
