<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class newgroupform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtMain As System.Windows.Forms.TextBox
    Public WithEvents txtARate As System.Windows.Forms.TextBox
    Public WithEvents txtBRate As System.Windows.Forms.TextBox
    Public WithEvents txtCRate As System.Windows.Forms.TextBox
    Public WithEvents txtDRate As System.Windows.Forms.TextBox
    Public WithEvents txtERate As System.Windows.Forms.TextBox
    Public WithEvents txtFRate As System.Windows.Forms.TextBox
    Public WithEvents txtGRate As System.Windows.Forms.TextBox
    Public WithEvents txtHRate As System.Windows.Forms.TextBox
    Public WithEvents txtIRate As System.Windows.Forms.TextBox
    Public WithEvents txtRateBase As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents txtGroupName As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMain = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.txtARate = New System.Windows.Forms.TextBox()
        Me.txtBRate = New System.Windows.Forms.TextBox()
        Me.txtCRate = New System.Windows.Forms.TextBox()
        Me.txtDRate = New System.Windows.Forms.TextBox()
        Me.txtERate = New System.Windows.Forms.TextBox()
        Me.txtFRate = New System.Windows.Forms.TextBox()
        Me.txtGRate = New System.Windows.Forms.TextBox()
        Me.txtHRate = New System.Windows.Forms.TextBox()
        Me.txtIRate = New System.Windows.Forms.TextBox()
        Me.txtRateBase = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtVatGST = New System.Windows.Forms.TextBox()
        Me.txtItemType = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtHSNSAC = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtCgst = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtIGSt = New System.Windows.Forms.TextBox()
        Me.txtGstSalInEx = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtSgst = New System.Windows.Forms.TextBox()
        Me.txtGstType = New System.Windows.Forms.TextBox()
        Me.txtGstPurInEx = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.txtUnderGroup = New System.Windows.Forms.TextBox()
        Me.txtCont = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMain
        '
        Me.txtMain.AcceptsReturn = True
        Me.txtMain.BackColor = System.Drawing.SystemColors.Window
        Me.txtMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMain.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMain.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMain.ForeColor = System.Drawing.Color.Blue
        Me.txtMain.Location = New System.Drawing.Point(157, 97)
        Me.txtMain.MaxLength = 0
        Me.txtMain.Name = "txtMain"
        Me.txtMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMain.Size = New System.Drawing.Size(100, 22)
        Me.txtMain.TabIndex = 3
        Me.txtMain.Text = "Text12"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me.txtARate)
        Me.Frame1.Controls.Add(Me.txtBRate)
        Me.Frame1.Controls.Add(Me.txtCRate)
        Me.Frame1.Controls.Add(Me.txtDRate)
        Me.Frame1.Controls.Add(Me.txtERate)
        Me.Frame1.Controls.Add(Me.txtFRate)
        Me.Frame1.Controls.Add(Me.txtGRate)
        Me.Frame1.Controls.Add(Me.txtHRate)
        Me.Frame1.Controls.Add(Me.txtIRate)
        Me.Frame1.Controls.Add(Me.txtRateBase)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.Controls.Add(Me.Label11)
        Me.Frame1.Controls.Add(Me.Label12)
        Me.Frame1.Controls.Add(Me.Label13)
        Me.Frame1.Controls.Add(Me.Label26)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Frame1.Location = New System.Drawing.Point(2, 256)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(865, 145)
        Me.Frame1.TabIndex = 1
        Me.Frame1.Text = "Frame1"
        '
        'txtARate
        '
        Me.txtARate.AcceptsReturn = True
        Me.txtARate.BackColor = System.Drawing.SystemColors.Window
        Me.txtARate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtARate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtARate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtARate.ForeColor = System.Drawing.Color.Blue
        Me.txtARate.Location = New System.Drawing.Point(91, 40)
        Me.txtARate.MaxLength = 0
        Me.txtARate.Name = "txtARate"
        Me.txtARate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtARate.Size = New System.Drawing.Size(137, 28)
        Me.txtARate.TabIndex = 1
        Me.txtARate.Text = "0.00"
        Me.txtARate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBRate
        '
        Me.txtBRate.AcceptsReturn = True
        Me.txtBRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtBRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBRate.ForeColor = System.Drawing.Color.Blue
        Me.txtBRate.Location = New System.Drawing.Point(323, 40)
        Me.txtBRate.MaxLength = 0
        Me.txtBRate.Name = "txtBRate"
        Me.txtBRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBRate.Size = New System.Drawing.Size(137, 28)
        Me.txtBRate.TabIndex = 2
        Me.txtBRate.Text = "0.00"
        Me.txtBRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCRate
        '
        Me.txtCRate.AcceptsReturn = True
        Me.txtCRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtCRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCRate.ForeColor = System.Drawing.Color.Blue
        Me.txtCRate.Location = New System.Drawing.Point(555, 40)
        Me.txtCRate.MaxLength = 0
        Me.txtCRate.Name = "txtCRate"
        Me.txtCRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCRate.Size = New System.Drawing.Size(137, 28)
        Me.txtCRate.TabIndex = 3
        Me.txtCRate.Text = "0.00"
        Me.txtCRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDRate
        '
        Me.txtDRate.AcceptsReturn = True
        Me.txtDRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDRate.ForeColor = System.Drawing.Color.Blue
        Me.txtDRate.Location = New System.Drawing.Point(91, 72)
        Me.txtDRate.MaxLength = 0
        Me.txtDRate.Name = "txtDRate"
        Me.txtDRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDRate.Size = New System.Drawing.Size(137, 28)
        Me.txtDRate.TabIndex = 4
        Me.txtDRate.Text = "0.00"
        Me.txtDRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtERate
        '
        Me.txtERate.AcceptsReturn = True
        Me.txtERate.BackColor = System.Drawing.SystemColors.Window
        Me.txtERate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtERate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtERate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtERate.ForeColor = System.Drawing.Color.Blue
        Me.txtERate.Location = New System.Drawing.Point(323, 72)
        Me.txtERate.MaxLength = 0
        Me.txtERate.Name = "txtERate"
        Me.txtERate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtERate.Size = New System.Drawing.Size(137, 28)
        Me.txtERate.TabIndex = 5
        Me.txtERate.Text = "0.00"
        Me.txtERate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFRate
        '
        Me.txtFRate.AcceptsReturn = True
        Me.txtFRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtFRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFRate.ForeColor = System.Drawing.Color.Blue
        Me.txtFRate.Location = New System.Drawing.Point(555, 72)
        Me.txtFRate.MaxLength = 0
        Me.txtFRate.Name = "txtFRate"
        Me.txtFRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFRate.Size = New System.Drawing.Size(137, 28)
        Me.txtFRate.TabIndex = 6
        Me.txtFRate.Text = "0.00"
        Me.txtFRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGRate
        '
        Me.txtGRate.AcceptsReturn = True
        Me.txtGRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtGRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGRate.ForeColor = System.Drawing.Color.Blue
        Me.txtGRate.Location = New System.Drawing.Point(91, 104)
        Me.txtGRate.MaxLength = 0
        Me.txtGRate.Name = "txtGRate"
        Me.txtGRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGRate.Size = New System.Drawing.Size(137, 28)
        Me.txtGRate.TabIndex = 7
        Me.txtGRate.Text = "0.00"
        Me.txtGRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHRate
        '
        Me.txtHRate.AcceptsReturn = True
        Me.txtHRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtHRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHRate.ForeColor = System.Drawing.Color.Blue
        Me.txtHRate.Location = New System.Drawing.Point(323, 104)
        Me.txtHRate.MaxLength = 0
        Me.txtHRate.Name = "txtHRate"
        Me.txtHRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHRate.Size = New System.Drawing.Size(137, 28)
        Me.txtHRate.TabIndex = 8
        Me.txtHRate.Text = "0.00"
        Me.txtHRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIRate
        '
        Me.txtIRate.AcceptsReturn = True
        Me.txtIRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtIRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIRate.ForeColor = System.Drawing.Color.Blue
        Me.txtIRate.Location = New System.Drawing.Point(555, 104)
        Me.txtIRate.MaxLength = 0
        Me.txtIRate.Name = "txtIRate"
        Me.txtIRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIRate.Size = New System.Drawing.Size(137, 28)
        Me.txtIRate.TabIndex = 9
        Me.txtIRate.Text = "0.00"
        Me.txtIRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateBase
        '
        Me.txtRateBase.AcceptsReturn = True
        Me.txtRateBase.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateBase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateBase.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateBase.ForeColor = System.Drawing.Color.Blue
        Me.txtRateBase.Location = New System.Drawing.Point(105, 8)
        Me.txtRateBase.MaxLength = 0
        Me.txtRateBase.Name = "txtRateBase"
        Me.txtRateBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateBase.Size = New System.Drawing.Size(268, 28)
        Me.txtRateBase.TabIndex = 0
        Me.txtRateBase.Text = "M.R.P."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(104, 25)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Rate A%:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(235, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(104, 25)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Rate B%:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(467, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(104, 25)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Rate C%:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(3, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(104, 25)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Rate D%:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(235, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(104, 25)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Rate E%:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(467, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(104, 25)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Rate F%:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(3, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(104, 25)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Rate G%:"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(235, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(104, 25)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Rate H%:"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(467, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(104, 25)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Rate I%:"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(3, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(104, 25)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "Base   :"
        '
        'txtGroupName
        '
        Me.txtGroupName.AcceptsReturn = True
        Me.txtGroupName.BackColor = System.Drawing.SystemColors.Window
        Me.txtGroupName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroupName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroupName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupName.ForeColor = System.Drawing.Color.Blue
        Me.txtGroupName.Location = New System.Drawing.Point(157, 67)
        Me.txtGroupName.MaxLength = 0
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroupName.Size = New System.Drawing.Size(415, 22)
        Me.txtGroupName.TabIndex = 1
        Me.txtGroupName.Text = "Text1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(11, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(142, 25)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Under Group:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(11, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(142, 25)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Main Group :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(11, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(142, 25)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Group Name :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(867, 31)
        Me.lblTitle.TabIndex = 27
        Me.lblTitle.Text = "GROUP "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TxtVatGST)
        Me.Panel1.Controls.Add(Me.txtItemType)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.txtHSNSAC)
        Me.Panel1.Controls.Add(Me.Label66)
        Me.Panel1.Controls.Add(Me.txtCgst)
        Me.Panel1.Controls.Add(Me.Label65)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Controls.Add(Me.txtIGSt)
        Me.Panel1.Controls.Add(Me.txtGstSalInEx)
        Me.Panel1.Controls.Add(Me.Label64)
        Me.Panel1.Controls.Add(Me.txtSgst)
        Me.Panel1.Controls.Add(Me.txtGstType)
        Me.Panel1.Controls.Add(Me.txtGstPurInEx)
        Me.Panel1.Controls.Add(Me.Label60)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Controls.Add(Me.Label61)
        Me.Panel1.Controls.Add(Me.txtGroupCode)
        Me.Panel1.Controls.Add(Me.txtUnderGroup)
        Me.Panel1.Controls.Add(Me.txtMain)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtCont)
        Me.Panel1.Controls.Add(Me.txtGroupName)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(867, 409)
        Me.Panel1.TabIndex = 0
        '
        'TxtVatGST
        '
        Me.TxtVatGST.AcceptsReturn = True
        Me.TxtVatGST.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtVatGST.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtVatGST.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtVatGST.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVatGST.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtVatGST.Location = New System.Drawing.Point(107, 159)
        Me.TxtVatGST.MaxLength = 0
        Me.TxtVatGST.Name = "TxtVatGST"
        Me.TxtVatGST.ReadOnly = True
        Me.TxtVatGST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtVatGST.Size = New System.Drawing.Size(13, 22)
        Me.TxtVatGST.TabIndex = 5
        Me.TxtVatGST.Text = "G"
        '
        'txtItemType
        '
        Me.txtItemType.AcceptsReturn = True
        Me.txtItemType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtItemType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtItemType.Location = New System.Drawing.Point(145, 226)
        Me.txtItemType.MaxLength = 0
        Me.txtItemType.Name = "txtItemType"
        Me.txtItemType.ReadOnly = True
        Me.txtItemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemType.Size = New System.Drawing.Size(170, 22)
        Me.txtItemType.TabIndex = 12
        Me.txtItemType.Text = "Goods"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(7, 226)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(142, 22)
        Me.Label30.TabIndex = 108
        Me.Label30.Text = "Item Type :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHSNSAC
        '
        Me.txtHSNSAC.AcceptsReturn = True
        Me.txtHSNSAC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHSNSAC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHSNSAC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHSNSAC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHSNSAC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHSNSAC.Location = New System.Drawing.Point(412, 227)
        Me.txtHSNSAC.MaxLength = 0
        Me.txtHSNSAC.Name = "txtHSNSAC"
        Me.txtHSNSAC.ReadOnly = True
        Me.txtHSNSAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHSNSAC.Size = New System.Drawing.Size(157, 22)
        Me.txtHSNSAC.TabIndex = 13
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label66.Location = New System.Drawing.Point(475, 158)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(87, 22)
        Me.Label66.TabIndex = 93
        Me.Label66.Text = "C-GST%:"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCgst
        '
        Me.txtCgst.AcceptsReturn = True
        Me.txtCgst.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCgst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCgst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCgst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCgst.Location = New System.Drawing.Point(562, 158)
        Me.txtCgst.MaxLength = 0
        Me.txtCgst.Name = "txtCgst"
        Me.txtCgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCgst.Size = New System.Drawing.Size(73, 22)
        Me.txtCgst.TabIndex = 8
        Me.txtCgst.Text = "0.00"
        Me.txtCgst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label65.Location = New System.Drawing.Point(312, 227)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label65.Size = New System.Drawing.Size(98, 22)
        Me.Label65.TabIndex = 97
        Me.Label65.Text = "HSN/SAC:"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label63.Location = New System.Drawing.Point(279, 158)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(98, 22)
        Me.Label63.TabIndex = 106
        Me.Label63.Text = "I-GST% :"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIGSt
        '
        Me.txtIGSt.AcceptsReturn = True
        Me.txtIGSt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIGSt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIGSt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIGSt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIGSt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIGSt.Location = New System.Drawing.Point(379, 158)
        Me.txtIGSt.MaxLength = 0
        Me.txtIGSt.Name = "txtIGSt"
        Me.txtIGSt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIGSt.Size = New System.Drawing.Size(74, 22)
        Me.txtIGSt.TabIndex = 7
        Me.txtIGSt.Text = "0.00"
        Me.txtIGSt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGstSalInEx
        '
        Me.txtGstSalInEx.AcceptsReturn = True
        Me.txtGstSalInEx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGstSalInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstSalInEx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstSalInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstSalInEx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstSalInEx.Location = New System.Drawing.Point(145, 192)
        Me.txtGstSalInEx.MaxLength = 0
        Me.txtGstSalInEx.Name = "txtGstSalInEx"
        Me.txtGstSalInEx.ReadOnly = True
        Me.txtGstSalInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstSalInEx.Size = New System.Drawing.Size(162, 22)
        Me.txtGstSalInEx.TabIndex = 10
        Me.txtGstSalInEx.Text = "Exclusive S/R"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Location = New System.Drawing.Point(658, 158)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label64.Size = New System.Drawing.Size(98, 22)
        Me.Label64.TabIndex = 98
        Me.Label64.Text = "S-GST% :"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSgst
        '
        Me.txtSgst.AcceptsReturn = True
        Me.txtSgst.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSgst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSgst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSgst.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSgst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSgst.Location = New System.Drawing.Point(758, 158)
        Me.txtSgst.MaxLength = 0
        Me.txtSgst.Name = "txtSgst"
        Me.txtSgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSgst.Size = New System.Drawing.Size(68, 22)
        Me.txtSgst.TabIndex = 9
        Me.txtSgst.Text = "0.00"
        Me.txtSgst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGstType
        '
        Me.txtGstType.AcceptsReturn = True
        Me.txtGstType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGstType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstType.Location = New System.Drawing.Point(145, 158)
        Me.txtGstType.MaxLength = 0
        Me.txtGstType.Name = "txtGstType"
        Me.txtGstType.ReadOnly = True
        Me.txtGstType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstType.Size = New System.Drawing.Size(114, 22)
        Me.txtGstType.TabIndex = 6
        Me.txtGstType.Text = "Taxable"
        '
        'txtGstPurInEx
        '
        Me.txtGstPurInEx.AcceptsReturn = True
        Me.txtGstPurInEx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGstPurInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGstPurInEx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGstPurInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGstPurInEx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGstPurInEx.Location = New System.Drawing.Point(663, 192)
        Me.txtGstPurInEx.MaxLength = 0
        Me.txtGstPurInEx.Name = "txtGstPurInEx"
        Me.txtGstPurInEx.ReadOnly = True
        Me.txtGstPurInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGstPurInEx.Size = New System.Drawing.Size(162, 22)
        Me.txtGstPurInEx.TabIndex = 11
        Me.txtGstPurInEx.Text = "Exclusive S/R"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(7, 192)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(142, 22)
        Me.Label60.TabIndex = 96
        Me.Label60.Text = "S.Inc/Exc :"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label59.Location = New System.Drawing.Point(519, 192)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label59.Size = New System.Drawing.Size(142, 22)
        Me.Label59.TabIndex = 107
        Me.Label59.Text = "P.Incl/Excl:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(8, 158)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(131, 22)
        Me.Label61.TabIndex = 92
        Me.Label61.Text = "GST Type  :"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroupCode
        '
        Me.txtGroupCode.AcceptsReturn = True
        Me.txtGroupCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtGroupCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGroupCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroupCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupCode.ForeColor = System.Drawing.Color.Blue
        Me.txtGroupCode.Location = New System.Drawing.Point(583, 67)
        Me.txtGroupCode.MaxLength = 0
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroupCode.Size = New System.Drawing.Size(102, 22)
        Me.txtGroupCode.TabIndex = 2
        Me.txtGroupCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUnderGroup
        '
        Me.txtUnderGroup.AcceptsReturn = True
        Me.txtUnderGroup.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnderGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnderGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnderGroup.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnderGroup.ForeColor = System.Drawing.Color.Blue
        Me.txtUnderGroup.Location = New System.Drawing.Point(157, 127)
        Me.txtUnderGroup.MaxLength = 0
        Me.txtUnderGroup.Name = "txtUnderGroup"
        Me.txtUnderGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnderGroup.Size = New System.Drawing.Size(530, 22)
        Me.txtUnderGroup.TabIndex = 4
        Me.txtUnderGroup.Text = "Text12"
        '
        'txtCont
        '
        Me.txtCont.AcceptsReturn = True
        Me.txtCont.BackColor = System.Drawing.SystemColors.Window
        Me.txtCont.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCont.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont.ForeColor = System.Drawing.Color.Blue
        Me.txtCont.Location = New System.Drawing.Point(157, 37)
        Me.txtCont.MaxLength = 0
        Me.txtCont.Name = "txtCont"
        Me.txtCont.ReadOnly = True
        Me.txtCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCont.Size = New System.Drawing.Size(84, 22)
        Me.txtCont.TabIndex = 0
        Me.txtCont.Text = "YES"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(11, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(142, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Continue   :"
        '
        'LblClose
        '
        Me.LblClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblClose.Font = New System.Drawing.Font("Arial", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.Yellow
        Me.LblClose.Location = New System.Drawing.Point(822, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(45, 31)
        Me.LblClose.TabIndex = 85
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'newgroupform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(867, 409)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Panel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "newgroupform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Group"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents txtUnderGroup As System.Windows.Forms.TextBox
    Public WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Public WithEvents txtCont As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents TxtVatGST As System.Windows.Forms.TextBox
    Public WithEvents txtItemType As System.Windows.Forms.TextBox
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents txtHSNSAC As System.Windows.Forms.TextBox
    Public WithEvents Label66 As System.Windows.Forms.Label
    Public WithEvents txtCgst As System.Windows.Forms.TextBox
    Public WithEvents Label65 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents txtIGSt As System.Windows.Forms.TextBox
    Public WithEvents txtGstSalInEx As System.Windows.Forms.TextBox
    Public WithEvents Label64 As System.Windows.Forms.Label
    Public WithEvents txtSgst As System.Windows.Forms.TextBox
    Public WithEvents txtGstType As System.Windows.Forms.TextBox
    Public WithEvents txtGstPurInEx As System.Windows.Forms.TextBox
    Public WithEvents Label60 As System.Windows.Forms.Label
    Public WithEvents Label59 As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
End Class
