<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpticalPowerDetailForm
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
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtR_Vision = New System.Windows.Forms.TextBox()
        Me.txtL_vision = New System.Windows.Forms.TextBox()
        Me.txtR_sph = New System.Windows.Forms.TextBox()
        Me.TxtRemark = New System.Windows.Forms.TextBox()
        Me.txtF_name = New System.Windows.Forms.TextBox()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.txtL_axis = New System.Windows.Forms.TextBox()
        Me.txtL_cyl = New System.Windows.Forms.TextBox()
        Me.txtL_sph = New System.Windows.Forms.TextBox()
        Me.txtR_add = New System.Windows.Forms.TextBox()
        Me.txtR_axis = New System.Windows.Forms.TextBox()
        Me.txtR_cyl = New System.Windows.Forms.TextBox()
        Me.txtL_add = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblLeftEye = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblRightEye = New System.Windows.Forms.Label()
        Me.lblFrameName = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelPrintBut = New System.Windows.Forms.Panel()
        Me.btnPrintExit = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.lblSph = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelPrintBut.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.Transparent
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtDate)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Controls.Add(Me.txtR_Vision)
        Me.panelMain.Controls.Add(Me.txtL_vision)
        Me.panelMain.Controls.Add(Me.txtR_sph)
        Me.panelMain.Controls.Add(Me.TxtRemark)
        Me.panelMain.Controls.Add(Me.txtF_name)
        Me.panelMain.Controls.Add(Me.txtItemName)
        Me.panelMain.Controls.Add(Me.txtL_axis)
        Me.panelMain.Controls.Add(Me.txtL_cyl)
        Me.panelMain.Controls.Add(Me.txtL_sph)
        Me.panelMain.Controls.Add(Me.txtR_add)
        Me.panelMain.Controls.Add(Me.txtR_axis)
        Me.panelMain.Controls.Add(Me.txtR_cyl)
        Me.panelMain.Controls.Add(Me.txtL_add)
        Me.panelMain.Controls.Add(Me.lblItemName)
        Me.panelMain.Controls.Add(Me.lblLeftEye)
        Me.panelMain.Controls.Add(Me.Label4)
        Me.panelMain.Controls.Add(Me.lblRightEye)
        Me.panelMain.Controls.Add(Me.lblFrameName)
        Me.panelMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelMain.Location = New System.Drawing.Point(1, 59)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMain.Size = New System.Drawing.Size(723, 261)
        Me.panelMain.TabIndex = 0
        Me.panelMain.Text = "Frame1"
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDate.Location = New System.Drawing.Point(142, 166)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(144, 22)
        Me.txtDate.TabIndex = 12
        Me.txtDate.ValidatingType = GetType(Date)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(4, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(147, 22)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "ENTRY DATE :"
        '
        'txtR_Vision
        '
        Me.txtR_Vision.AcceptsReturn = True
        Me.txtR_Vision.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtR_Vision.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_Vision.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_Vision.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_Vision.ForeColor = System.Drawing.Color.Blue
        Me.txtR_Vision.Location = New System.Drawing.Point(581, 14)
        Me.txtR_Vision.MaxLength = 0
        Me.txtR_Vision.Name = "txtR_Vision"
        Me.txtR_Vision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_Vision.Size = New System.Drawing.Size(105, 22)
        Me.txtR_Vision.TabIndex = 4
        Me.txtR_Vision.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_vision
        '
        Me.txtL_vision.AcceptsReturn = True
        Me.txtL_vision.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtL_vision.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_vision.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_vision.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_vision.ForeColor = System.Drawing.Color.Blue
        Me.txtL_vision.Location = New System.Drawing.Point(581, 53)
        Me.txtL_vision.MaxLength = 0
        Me.txtL_vision.Name = "txtL_vision"
        Me.txtL_vision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_vision.Size = New System.Drawing.Size(105, 22)
        Me.txtL_vision.TabIndex = 9
        Me.txtL_vision.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_sph
        '
        Me.txtR_sph.AcceptsReturn = True
        Me.txtR_sph.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtR_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_sph.ForeColor = System.Drawing.Color.Blue
        Me.txtR_sph.Location = New System.Drawing.Point(141, 14)
        Me.txtR_sph.MaxLength = 0
        Me.txtR_sph.Name = "txtR_sph"
        Me.txtR_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_sph.Size = New System.Drawing.Size(105, 22)
        Me.txtR_sph.TabIndex = 0
        Me.txtR_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtRemark
        '
        Me.TxtRemark.AcceptsReturn = True
        Me.TxtRemark.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRemark.ForeColor = System.Drawing.Color.Blue
        Me.TxtRemark.Location = New System.Drawing.Point(140, 204)
        Me.TxtRemark.MaxLength = 0
        Me.TxtRemark.Name = "TxtRemark"
        Me.TxtRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRemark.Size = New System.Drawing.Size(546, 22)
        Me.TxtRemark.TabIndex = 13
        '
        'txtF_name
        '
        Me.txtF_name.AcceptsReturn = True
        Me.txtF_name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtF_name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_name.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_name.ForeColor = System.Drawing.Color.Blue
        Me.txtF_name.Location = New System.Drawing.Point(140, 131)
        Me.txtF_name.MaxLength = 0
        Me.txtF_name.Name = "txtF_name"
        Me.txtF_name.ReadOnly = True
        Me.txtF_name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_name.Size = New System.Drawing.Size(546, 22)
        Me.txtF_name.TabIndex = 11
        '
        'txtItemName
        '
        Me.txtItemName.AcceptsReturn = True
        Me.txtItemName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.Color.Blue
        Me.txtItemName.Location = New System.Drawing.Point(140, 92)
        Me.txtItemName.MaxLength = 0
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.ReadOnly = True
        Me.txtItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemName.Size = New System.Drawing.Size(546, 22)
        Me.txtItemName.TabIndex = 10
        '
        'txtL_axis
        '
        Me.txtL_axis.AcceptsReturn = True
        Me.txtL_axis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtL_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_axis.ForeColor = System.Drawing.Color.Blue
        Me.txtL_axis.Location = New System.Drawing.Point(357, 53)
        Me.txtL_axis.MaxLength = 0
        Me.txtL_axis.Name = "txtL_axis"
        Me.txtL_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_axis.Size = New System.Drawing.Size(105, 22)
        Me.txtL_axis.TabIndex = 7
        Me.txtL_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_cyl
        '
        Me.txtL_cyl.AcceptsReturn = True
        Me.txtL_cyl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtL_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_cyl.ForeColor = System.Drawing.Color.Blue
        Me.txtL_cyl.Location = New System.Drawing.Point(250, 53)
        Me.txtL_cyl.MaxLength = 0
        Me.txtL_cyl.Name = "txtL_cyl"
        Me.txtL_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_cyl.Size = New System.Drawing.Size(105, 22)
        Me.txtL_cyl.TabIndex = 6
        Me.txtL_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_sph
        '
        Me.txtL_sph.AcceptsReturn = True
        Me.txtL_sph.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtL_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_sph.ForeColor = System.Drawing.Color.Blue
        Me.txtL_sph.Location = New System.Drawing.Point(141, 53)
        Me.txtL_sph.MaxLength = 0
        Me.txtL_sph.Name = "txtL_sph"
        Me.txtL_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_sph.Size = New System.Drawing.Size(105, 22)
        Me.txtL_sph.TabIndex = 5
        Me.txtL_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_add
        '
        Me.txtR_add.AcceptsReturn = True
        Me.txtR_add.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtR_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_add.ForeColor = System.Drawing.Color.Blue
        Me.txtR_add.Location = New System.Drawing.Point(468, 14)
        Me.txtR_add.MaxLength = 0
        Me.txtR_add.Name = "txtR_add"
        Me.txtR_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_add.Size = New System.Drawing.Size(105, 22)
        Me.txtR_add.TabIndex = 3
        Me.txtR_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_axis
        '
        Me.txtR_axis.AcceptsReturn = True
        Me.txtR_axis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtR_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_axis.ForeColor = System.Drawing.Color.Blue
        Me.txtR_axis.Location = New System.Drawing.Point(357, 14)
        Me.txtR_axis.MaxLength = 0
        Me.txtR_axis.Name = "txtR_axis"
        Me.txtR_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_axis.Size = New System.Drawing.Size(105, 22)
        Me.txtR_axis.TabIndex = 2
        Me.txtR_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_cyl
        '
        Me.txtR_cyl.AcceptsReturn = True
        Me.txtR_cyl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtR_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_cyl.ForeColor = System.Drawing.Color.Blue
        Me.txtR_cyl.Location = New System.Drawing.Point(249, 14)
        Me.txtR_cyl.MaxLength = 0
        Me.txtR_cyl.Name = "txtR_cyl"
        Me.txtR_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_cyl.Size = New System.Drawing.Size(105, 22)
        Me.txtR_cyl.TabIndex = 1
        Me.txtR_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_add
        '
        Me.txtL_add.AcceptsReturn = True
        Me.txtL_add.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtL_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_add.ForeColor = System.Drawing.Color.Blue
        Me.txtL_add.Location = New System.Drawing.Point(468, 53)
        Me.txtL_add.MaxLength = 0
        Me.txtL_add.Name = "txtL_add"
        Me.txtL_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_add.Size = New System.Drawing.Size(105, 22)
        Me.txtL_add.TabIndex = 8
        Me.txtL_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.Black
        Me.lblItemName.Location = New System.Drawing.Point(4, 92)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemName.Size = New System.Drawing.Size(147, 22)
        Me.lblItemName.TabIndex = 41
        Me.lblItemName.Text = "Item Name  :"
        '
        'lblLeftEye
        '
        Me.lblLeftEye.BackColor = System.Drawing.Color.Transparent
        Me.lblLeftEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftEye.ForeColor = System.Drawing.Color.Black
        Me.lblLeftEye.Location = New System.Drawing.Point(5, 53)
        Me.lblLeftEye.Name = "lblLeftEye"
        Me.lblLeftEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftEye.Size = New System.Drawing.Size(147, 22)
        Me.lblLeftEye.TabIndex = 32
        Me.lblLeftEye.Text = "LEFT EYE   :"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 204)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(147, 22)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Remark     :"
        '
        'lblRightEye
        '
        Me.lblRightEye.BackColor = System.Drawing.Color.Transparent
        Me.lblRightEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightEye.ForeColor = System.Drawing.Color.Black
        Me.lblRightEye.Location = New System.Drawing.Point(5, 14)
        Me.lblRightEye.Name = "lblRightEye"
        Me.lblRightEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightEye.Size = New System.Drawing.Size(147, 22)
        Me.lblRightEye.TabIndex = 31
        Me.lblRightEye.Text = "RIGHT EYE  :"
        '
        'lblFrameName
        '
        Me.lblFrameName.BackColor = System.Drawing.Color.Transparent
        Me.lblFrameName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrameName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrameName.ForeColor = System.Drawing.Color.Black
        Me.lblFrameName.Location = New System.Drawing.Point(4, 131)
        Me.lblFrameName.Name = "lblFrameName"
        Me.lblFrameName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrameName.Size = New System.Drawing.Size(147, 22)
        Me.lblFrameName.TabIndex = 30
        Me.lblFrameName.Text = "FRAME      :"
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Controls.Add(Me.Label2)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSave.Location = New System.Drawing.Point(478, 120)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(244, 96)
        Me.panelSave.TabIndex = 61
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaveNo.Location = New System.Drawing.Point(130, 44)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(100, 35)
        Me.btnSaveNo.TabIndex = 1
        Me.btnSaveNo.Text = "&NO"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaveYes.Location = New System.Drawing.Point(14, 44)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(100, 35)
        Me.btnSaveYes.TabIndex = 0
        Me.btnSaveYes.Text = "&YES"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Navy
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(242, 30)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "SAVE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelPrintBut
        '
        Me.panelPrintBut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrintBut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintBut.Controls.Add(Me.btnPrintExit)
        Me.panelPrintBut.Controls.Add(Me.btnView)
        Me.panelPrintBut.Controls.Add(Me.btnPrint)
        Me.panelPrintBut.Controls.Add(Me.Label21)
        Me.panelPrintBut.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintBut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintBut.Location = New System.Drawing.Point(0, 32)
        Me.panelPrintBut.Name = "panelPrintBut"
        Me.panelPrintBut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintBut.Size = New System.Drawing.Size(345, 96)
        Me.panelPrintBut.TabIndex = 60
        '
        'btnPrintExit
        '
        Me.btnPrintExit.BackColor = System.Drawing.Color.White
        Me.btnPrintExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintExit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrintExit.Location = New System.Drawing.Point(230, 44)
        Me.btnPrintExit.Name = "btnPrintExit"
        Me.btnPrintExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintExit.Size = New System.Drawing.Size(100, 35)
        Me.btnPrintExit.TabIndex = 2
        Me.btnPrintExit.Text = "&Exit"
        Me.btnPrintExit.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnView.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnView.Location = New System.Drawing.Point(122, 44)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnView.Size = New System.Drawing.Size(100, 35)
        Me.btnView.TabIndex = 1
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.Location = New System.Drawing.Point(14, 44)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint.Size = New System.Drawing.Size(100, 35)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Navy
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(343, 30)
        Me.Label21.TabIndex = 60
        Me.Label21.Text = "PRINT"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelShadow.Location = New System.Drawing.Point(377, 194)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(345, 96)
        Me.panelShadow.TabIndex = 62
        '
        'lblSph
        '
        Me.lblSph.BackColor = System.Drawing.Color.Transparent
        Me.lblSph.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSph.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSph.Location = New System.Drawing.Point(141, 4)
        Me.lblSph.Name = "lblSph"
        Me.lblSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSph.Size = New System.Drawing.Size(105, 21)
        Me.lblSph.TabIndex = 57
        Me.lblSph.Text = "SPH"
        Me.lblSph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.Label1)
        Me.panelHeader.Controls.Add(Me.lblAdd)
        Me.panelHeader.Controls.Add(Me.lblAxis)
        Me.panelHeader.Controls.Add(Me.lblCyl)
        Me.panelHeader.Controls.Add(Me.lblSph)
        Me.panelHeader.Location = New System.Drawing.Point(1, 32)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(723, 27)
        Me.panelHeader.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(581, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 21)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "VISION"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdd
        '
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAdd.Location = New System.Drawing.Point(468, 2)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(105, 21)
        Me.lblAdd.TabIndex = 60
        Me.lblAdd.Text = "ADD"
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAxis
        '
        Me.lblAxis.BackColor = System.Drawing.Color.Transparent
        Me.lblAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAxis.Location = New System.Drawing.Point(357, 2)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis.Size = New System.Drawing.Size(105, 21)
        Me.lblAxis.TabIndex = 59
        Me.lblAxis.Text = "AXIS"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCyl
        '
        Me.lblCyl.BackColor = System.Drawing.Color.Transparent
        Me.lblCyl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCyl.Location = New System.Drawing.Point(249, 2)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCyl.Size = New System.Drawing.Size(105, 21)
        Me.lblCyl.TabIndex = 58
        Me.lblCyl.Text = "CYL"
        Me.lblCyl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(736, 32)
        Me.lblTitle.TabIndex = 42
        Me.lblTitle.Text = "POWER DETAIL"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpticalPowerDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(736, 323)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrintBut)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.panelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OpticalPowerDetailForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelSave.ResumeLayout(False)
        Me.panelPrintBut.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents txtR_sph As System.Windows.Forms.TextBox
    Public WithEvents txtF_name As System.Windows.Forms.TextBox
    Public WithEvents txtItemName As System.Windows.Forms.TextBox
    Public WithEvents txtL_axis As System.Windows.Forms.TextBox
    Public WithEvents txtL_cyl As System.Windows.Forms.TextBox
    Public WithEvents txtL_sph As System.Windows.Forms.TextBox
    Public WithEvents txtR_add As System.Windows.Forms.TextBox
    Public WithEvents txtR_axis As System.Windows.Forms.TextBox
    Public WithEvents txtR_cyl As System.Windows.Forms.TextBox
    Public WithEvents txtL_add As System.Windows.Forms.TextBox
    Public WithEvents lblItemName As System.Windows.Forms.Label
    Public WithEvents lblLeftEye As System.Windows.Forms.Label
    Public WithEvents lblRightEye As System.Windows.Forms.Label
    Public WithEvents lblFrameName As System.Windows.Forms.Label
    Public WithEvents lblSph As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Public WithEvents lblAdd As System.Windows.Forms.Label
    Public WithEvents lblAxis As System.Windows.Forms.Label
    Public WithEvents lblCyl As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtR_Vision As System.Windows.Forms.TextBox
    Public WithEvents txtL_vision As System.Windows.Forms.TextBox
    Public WithEvents panelPrintBut As System.Windows.Forms.Panel
    Public WithEvents btnPrintExit As System.Windows.Forms.Button
    Public WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents btnPrint As System.Windows.Forms.Button
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDate As MaskedTextBox
    Public WithEvents TxtRemark As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
End Class
