Partial Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.panelItemHeader = New System.Windows.Forms.Panel()
        Me.lblSph = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblDia = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCancelNo = New System.Windows.Forms.Button()
        Me.lblDuplicate = New System.Windows.Forms.Label()
        Me.txtF_qty = New System.Windows.Forms.TextBox()
        Me.txtR_sph = New System.Windows.Forms.TextBox()
        Me.txtDiaL = New System.Windows.Forms.TextBox()
        Me.txtDiaR = New System.Windows.Forms.TextBox()
        Me.txtF_name = New System.Windows.Forms.TextBox()
        Me.txtItemNameR = New System.Windows.Forms.TextBox()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.btnCancelYes = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.panelCancel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.btnModifyExitTransaction = New System.Windows.Forms.Button()
        Me.btnModifyBillNoTransaction = New System.Windows.Forms.Button()
        Me.btnModifyStatusTransaction = New System.Windows.Forms.Button()
        Me.btnModifyPartyTransaction = New System.Windows.Forms.Button()
        Me.btnModifyDateTransaction = New System.Windows.Forms.Button()
        Me.btnDetailTransaction = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelModify = New System.Windows.Forms.Panel()
        Me.btnDeleteTransaction = New System.Windows.Forms.Button()
        Me.btnCancelTransaction = New System.Windows.Forms.Button()
        Me.btnPrintTransation = New System.Windows.Forms.Button()
        Me.btnModifyTransaction = New System.Windows.Forms.Button()
        Me.lblConverted = New System.Windows.Forms.Label()
        Me.panelPrintShadow = New System.Windows.Forms.Panel()
        Me.txtItemNameL = New System.Windows.Forms.TextBox()
        Me.btnExitMain = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtL_axis = New System.Windows.Forms.TextBox()
        Me.panelEntryItem = New System.Windows.Forms.Panel()
        Me.LblRemark = New System.Windows.Forms.Label()
        Me.txtL_cyl = New System.Windows.Forms.TextBox()
        Me.txtL_sph = New System.Windows.Forms.TextBox()
        Me.txtR_qty = New System.Windows.Forms.TextBox()
        Me.txtR_add = New System.Windows.Forms.TextBox()
        Me.txtR_axis = New System.Windows.Forms.TextBox()
        Me.txtR_cyl = New System.Windows.Forms.TextBox()
        Me.txtL_qty = New System.Windows.Forms.TextBox()
        Me.txtL_add = New System.Windows.Forms.TextBox()
        Me.lblLeftEye = New System.Windows.Forms.Label()
        Me.lblRightEye = New System.Windows.Forms.Label()
        Me.lblFrameName = New System.Windows.Forms.Label()
        Me.txtRemarkBlank = New System.Windows.Forms.TextBox()
        Me.lblRemarkHead = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnJobPrintSingle = New System.Windows.Forms.Button()
        Me.panelPrintBut = New System.Windows.Forms.Panel()
        Me.txtFormatNameJOB = New System.Windows.Forms.TextBox()
        Me.btnExitPrint = New System.Windows.Forms.Button()
        Me.btnJobPreviewSingle = New System.Windows.Forms.Button()
        Me.BtnWhatsApp = New System.Windows.Forms.Button()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblEntryDate = New System.Windows.Forms.Label()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblDelDate = New System.Windows.Forms.Label()
        Me.txtPartyName = New System.Windows.Forms.TextBox()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtDelDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.TxtSalMan = New System.Windows.Forms.TextBox()
        Me.LblSalesMan = New System.Windows.Forms.Label()
        Me.panelEntryMain = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblLAxisTool = New System.Windows.Forms.Label()
        Me.LblRAxisTool = New System.Windows.Forms.Label()
        Me.LblLCrossTool = New System.Windows.Forms.Label()
        Me.LblRCrossTool = New System.Windows.Forms.Label()
        Me.LblLBaseTool = New System.Windows.Forms.Label()
        Me.LblRBaseTool = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtRIndexBlank = New System.Windows.Forms.TextBox()
        Me.TxtLBaseBlank = New System.Windows.Forms.TextBox()
        Me.TxtRBaseBlank = New System.Windows.Forms.TextBox()
        Me.TxtLItemBlank = New System.Windows.Forms.TextBox()
        Me.TxtRItemBlank = New System.Windows.Forms.TextBox()
        Me.TxtLSagBlank = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtLIndexBlank = New System.Windows.Forms.TextBox()
        Me.TxtRSagBlank = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LblRCurvTool = New System.Windows.Forms.Label()
        Me.LblLCurvTool = New System.Windows.Forms.Label()
        Me.panelItemHeader.SuspendLayout()
        Me.panelCancel.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        Me.panelModify.SuspendLayout()
        Me.panelEntryItem.SuspendLayout()
        Me.panelPrintBut.SuspendLayout()
        Me.panelEntryMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "add2"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 50
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Balance"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn4.HeaderText = "City"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "mobile"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "id"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 150
        '
        'lblQty
        '
        Me.lblQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.Blue
        Me.lblQty.Location = New System.Drawing.Point(789, 2)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQty.Size = New System.Drawing.Size(56, 21)
        Me.lblQty.TabIndex = 61
        Me.lblQty.Text = "QTY."
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdd
        '
        Me.lblAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(676, 2)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(83, 21)
        Me.lblAdd.TabIndex = 60
        Me.lblAdd.Text = "ADD"
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAxis
        '
        Me.lblAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAxis.BackColor = System.Drawing.Color.Transparent
        Me.lblAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.ForeColor = System.Drawing.Color.Blue
        Me.lblAxis.Location = New System.Drawing.Point(587, 2)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis.Size = New System.Drawing.Size(83, 21)
        Me.lblAxis.TabIndex = 59
        Me.lblAxis.Text = "AXIS"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCyl
        '
        Me.lblCyl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCyl.BackColor = System.Drawing.Color.Transparent
        Me.lblCyl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.ForeColor = System.Drawing.Color.Blue
        Me.lblCyl.Location = New System.Drawing.Point(501, 2)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCyl.Size = New System.Drawing.Size(83, 21)
        Me.lblCyl.TabIndex = 58
        Me.lblCyl.Text = "CYL"
        Me.lblCyl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelItemHeader
        '
        Me.panelItemHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelItemHeader.BackColor = System.Drawing.Color.Gainsboro
        Me.panelItemHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemHeader.Controls.Add(Me.lblQty)
        Me.panelItemHeader.Controls.Add(Me.lblAdd)
        Me.panelItemHeader.Controls.Add(Me.lblAxis)
        Me.panelItemHeader.Controls.Add(Me.lblCyl)
        Me.panelItemHeader.Controls.Add(Me.lblSph)
        Me.panelItemHeader.Controls.Add(Me.lblItemName)
        Me.panelItemHeader.Controls.Add(Me.lblDia)
        Me.panelItemHeader.Location = New System.Drawing.Point(-1, -1)
        Me.panelItemHeader.Name = "panelItemHeader"
        Me.panelItemHeader.Size = New System.Drawing.Size(864, 27)
        Me.panelItemHeader.TabIndex = 101
        '
        'lblSph
        '
        Me.lblSph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSph.BackColor = System.Drawing.Color.Transparent
        Me.lblSph.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSph.ForeColor = System.Drawing.Color.Blue
        Me.lblSph.Location = New System.Drawing.Point(402, 2)
        Me.lblSph.Name = "lblSph"
        Me.lblSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSph.Size = New System.Drawing.Size(83, 21)
        Me.lblSph.TabIndex = 57
        Me.lblSph.Text = "SPH"
        Me.lblSph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemName
        '
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.Blue
        Me.lblItemName.Location = New System.Drawing.Point(3, 1)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemName.Size = New System.Drawing.Size(200, 25)
        Me.lblItemName.TabIndex = 41
        Me.lblItemName.Text = "Description"
        '
        'lblDia
        '
        Me.lblDia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDia.BackColor = System.Drawing.Color.Transparent
        Me.lblDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDia.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDia.ForeColor = System.Drawing.Color.Blue
        Me.lblDia.Location = New System.Drawing.Point(332, 2)
        Me.lblDia.Name = "lblDia"
        Me.lblDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDia.Size = New System.Drawing.Size(77, 21)
        Me.lblDia.TabIndex = 58
        Me.lblDia.Text = "DIA"
        Me.lblDia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "add1"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'btnCancelNo
        '
        Me.btnCancelNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelNo.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelNo.Location = New System.Drawing.Point(33, 101)
        Me.btnCancelNo.Name = "btnCancelNo"
        Me.btnCancelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelNo.Size = New System.Drawing.Size(57, 33)
        Me.btnCancelNo.TabIndex = 84
        Me.btnCancelNo.Text = "&No"
        Me.btnCancelNo.UseVisualStyleBackColor = False
        '
        'lblDuplicate
        '
        Me.lblDuplicate.BackColor = System.Drawing.Color.Transparent
        Me.lblDuplicate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuplicate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDuplicate.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuplicate.ForeColor = System.Drawing.Color.Red
        Me.lblDuplicate.Location = New System.Drawing.Point(0, 175)
        Me.lblDuplicate.Name = "lblDuplicate"
        Me.lblDuplicate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuplicate.Size = New System.Drawing.Size(863, 26)
        Me.lblDuplicate.TabIndex = 81
        Me.lblDuplicate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtF_qty
        '
        Me.txtF_qty.AcceptsReturn = True
        Me.txtF_qty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtF_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtF_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF_qty.Location = New System.Drawing.Point(790, 119)
        Me.txtF_qty.MaxLength = 0
        Me.txtF_qty.Name = "txtF_qty"
        Me.txtF_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_qty.Size = New System.Drawing.Size(56, 22)
        Me.txtF_qty.TabIndex = 17
        Me.txtF_qty.Text = "TextBox1"
        Me.txtF_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtR_sph
        '
        Me.txtR_sph.AcceptsReturn = True
        Me.txtR_sph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR_sph.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtR_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_sph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_sph.Location = New System.Drawing.Point(412, 37)
        Me.txtR_sph.MaxLength = 0
        Me.txtR_sph.Name = "txtR_sph"
        Me.txtR_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_sph.Size = New System.Drawing.Size(83, 22)
        Me.txtR_sph.TabIndex = 2
        Me.txtR_sph.Text = "Text1"
        Me.txtR_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiaL
        '
        Me.txtDiaL.AcceptsReturn = True
        Me.txtDiaL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiaL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDiaL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDiaL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiaL.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiaL.Location = New System.Drawing.Point(333, 78)
        Me.txtDiaL.MaxLength = 0
        Me.txtDiaL.Name = "txtDiaL"
        Me.txtDiaL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiaL.Size = New System.Drawing.Size(77, 22)
        Me.txtDiaL.TabIndex = 9
        Me.txtDiaL.Text = "180"
        Me.txtDiaL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDiaR
        '
        Me.txtDiaR.AcceptsReturn = True
        Me.txtDiaR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDiaR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDiaR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDiaR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiaR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiaR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiaR.Location = New System.Drawing.Point(333, 37)
        Me.txtDiaR.MaxLength = 0
        Me.txtDiaR.Name = "txtDiaR"
        Me.txtDiaR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiaR.Size = New System.Drawing.Size(77, 22)
        Me.txtDiaR.TabIndex = 1
        Me.txtDiaR.Text = "180"
        Me.txtDiaR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtF_name
        '
        Me.txtF_name.AcceptsReturn = True
        Me.txtF_name.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtF_name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtF_name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtF_name.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtF_name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF_name.Location = New System.Drawing.Point(94, 119)
        Me.txtF_name.MaxLength = 0
        Me.txtF_name.Name = "txtF_name"
        Me.txtF_name.ReadOnly = True
        Me.txtF_name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtF_name.Size = New System.Drawing.Size(213, 22)
        Me.txtF_name.TabIndex = 16
        '
        'txtItemNameR
        '
        Me.txtItemNameR.AcceptsReturn = True
        Me.txtItemNameR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtItemNameR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtItemNameR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemNameR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemNameR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemNameR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemNameR.Location = New System.Drawing.Point(94, 37)
        Me.txtItemNameR.MaxLength = 0
        Me.txtItemNameR.Name = "txtItemNameR"
        Me.txtItemNameR.ReadOnly = True
        Me.txtItemNameR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemNameR.Size = New System.Drawing.Size(213, 22)
        Me.txtItemNameR.TabIndex = 0
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 350
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 63)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(203, 25)
        Me.Label35.TabIndex = 87
        Me.Label35.Text = "This Entry"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(0, 36)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(203, 25)
        Me.Label36.TabIndex = 86
        Me.Label36.Text = "C A N C E L"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelYes
        '
        Me.btnCancelYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelYes.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelYes.Location = New System.Drawing.Point(113, 101)
        Me.btnCancelYes.Name = "btnCancelYes"
        Me.btnCancelYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelYes.Size = New System.Drawing.Size(57, 33)
        Me.btnCancelYes.TabIndex = 85
        Me.btnCancelYes.Text = "&Yes"
        Me.btnCancelYes.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(203, 25)
        Me.Label43.TabIndex = 9
        Me.Label43.Text = "BE CAREFUL !"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCancel
        '
        Me.panelCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCancel.Controls.Add(Me.Label35)
        Me.panelCancel.Controls.Add(Me.Label36)
        Me.panelCancel.Controls.Add(Me.btnCancelYes)
        Me.panelCancel.Controls.Add(Me.btnCancelNo)
        Me.panelCancel.Controls.Add(Me.Label43)
        Me.panelCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelCancel.Location = New System.Drawing.Point(1061, 118)
        Me.panelCancel.Name = "panelCancel"
        Me.panelCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCancel.Size = New System.Drawing.Size(205, 153)
        Me.panelCancel.TabIndex = 106
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(203, 25)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "This Entry"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(203, 25)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "D E L E T E"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteYes
        '
        Me.btnDeleteYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteYes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteYes.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteYes.Location = New System.Drawing.Point(113, 101)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteYes.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteYes.TabIndex = 85
        Me.btnDeleteYes.Text = "&Yes"
        Me.btnDeleteYes.UseVisualStyleBackColor = False
        '
        'btnDeleteNo
        '
        Me.btnDeleteNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteNo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteNo.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteNo.Location = New System.Drawing.Point(33, 101)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteNo.Size = New System.Drawing.Size(57, 33)
        Me.btnDeleteNo.TabIndex = 84
        Me.btnDeleteNo.Text = "&No"
        Me.btnDeleteNo.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(203, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "BE CAREFUL !"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDelete
        '
        Me.panelDelete.BackColor = System.Drawing.Color.Red
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.Label1)
        Me.panelDelete.Controls.Add(Me.Label9)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Controls.Add(Me.Label8)
        Me.panelDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDelete.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDelete.Location = New System.Drawing.Point(1046, 153)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDelete.Size = New System.Drawing.Size(205, 153)
        Me.panelDelete.TabIndex = 105
        '
        'btnModifyExitTransaction
        '
        Me.btnModifyExitTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyExitTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyExitTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyExitTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyExitTransaction.Location = New System.Drawing.Point(3, 0)
        Me.btnModifyExitTransaction.Name = "btnModifyExitTransaction"
        Me.btnModifyExitTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyExitTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyExitTransaction.TabIndex = 0
        Me.btnModifyExitTransaction.Text = "&NEXT"
        Me.btnModifyExitTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyBillNoTransaction
        '
        Me.btnModifyBillNoTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyBillNoTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyBillNoTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyBillNoTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyBillNoTransaction.Location = New System.Drawing.Point(318, 0)
        Me.btnModifyBillNoTransaction.Name = "btnModifyBillNoTransaction"
        Me.btnModifyBillNoTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyBillNoTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyBillNoTransaction.TabIndex = 6
        Me.btnModifyBillNoTransaction.Text = "No."
        Me.btnModifyBillNoTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyStatusTransaction
        '
        Me.btnModifyStatusTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyStatusTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyStatusTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyStatusTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyStatusTransaction.Location = New System.Drawing.Point(506, 0)
        Me.btnModifyStatusTransaction.Name = "btnModifyStatusTransaction"
        Me.btnModifyStatusTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyStatusTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyStatusTransaction.TabIndex = 9
        Me.btnModifyStatusTransaction.Text = "STATUS"
        Me.btnModifyStatusTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyPartyTransaction
        '
        Me.btnModifyPartyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyPartyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyPartyTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyPartyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyPartyTransaction.Location = New System.Drawing.Point(450, 0)
        Me.btnModifyPartyTransaction.Name = "btnModifyPartyTransaction"
        Me.btnModifyPartyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyPartyTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyPartyTransaction.TabIndex = 8
        Me.btnModifyPartyTransaction.Text = "PARTY"
        Me.btnModifyPartyTransaction.UseVisualStyleBackColor = False
        '
        'btnModifyDateTransaction
        '
        Me.btnModifyDateTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyDateTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyDateTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyDateTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyDateTransaction.Location = New System.Drawing.Point(394, 0)
        Me.btnModifyDateTransaction.Name = "btnModifyDateTransaction"
        Me.btnModifyDateTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyDateTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyDateTransaction.TabIndex = 7
        Me.btnModifyDateTransaction.Text = "DATE"
        Me.btnModifyDateTransaction.UseVisualStyleBackColor = False
        '
        'btnDetailTransaction
        '
        Me.btnDetailTransaction.BackColor = System.Drawing.Color.White
        Me.btnDetailTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDetailTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetailTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDetailTransaction.Location = New System.Drawing.Point(267, 0)
        Me.btnDetailTransaction.Name = "btnDetailTransaction"
        Me.btnDetailTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDetailTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnDetailTransaction.TabIndex = 5
        Me.btnDetailTransaction.Text = "DETAIL"
        Me.btnDetailTransaction.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn10.HeaderText = "Stock"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 30
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn12.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 70
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "code"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        '
        'panelModify
        '
        Me.panelModify.BackColor = System.Drawing.SystemColors.Window
        Me.panelModify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModify.Controls.Add(Me.btnModifyExitTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyBillNoTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyStatusTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyPartyTransaction)
        Me.panelModify.Controls.Add(Me.btnModifyDateTransaction)
        Me.panelModify.Controls.Add(Me.btnDetailTransaction)
        Me.panelModify.Controls.Add(Me.btnDeleteTransaction)
        Me.panelModify.Controls.Add(Me.btnCancelTransaction)
        Me.panelModify.Controls.Add(Me.btnPrintTransation)
        Me.panelModify.Controls.Add(Me.btnModifyTransaction)
        Me.panelModify.Controls.Add(Me.lblConverted)
        Me.panelModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelModify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelModify.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelModify.Location = New System.Drawing.Point(227, 528)
        Me.panelModify.Name = "panelModify"
        Me.panelModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelModify.Size = New System.Drawing.Size(601, 28)
        Me.panelModify.TabIndex = 104
        '
        'btnDeleteTransaction
        '
        Me.btnDeleteTransaction.BackColor = System.Drawing.Color.White
        Me.btnDeleteTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnDeleteTransaction.Location = New System.Drawing.Point(203, 0)
        Me.btnDeleteTransaction.Name = "btnDeleteTransaction"
        Me.btnDeleteTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnDeleteTransaction.TabIndex = 4
        Me.btnDeleteTransaction.Text = "DELETE"
        Me.btnDeleteTransaction.UseVisualStyleBackColor = False
        '
        'btnCancelTransaction
        '
        Me.btnCancelTransaction.BackColor = System.Drawing.Color.White
        Me.btnCancelTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnCancelTransaction.Location = New System.Drawing.Point(147, 0)
        Me.btnCancelTransaction.Name = "btnCancelTransaction"
        Me.btnCancelTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnCancelTransaction.TabIndex = 3
        Me.btnCancelTransaction.Text = "CANCEL"
        Me.btnCancelTransaction.UseVisualStyleBackColor = False
        '
        'btnPrintTransation
        '
        Me.btnPrintTransation.BackColor = System.Drawing.Color.White
        Me.btnPrintTransation.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrintTransation.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintTransation.ForeColor = System.Drawing.Color.Navy
        Me.btnPrintTransation.Location = New System.Drawing.Point(99, 0)
        Me.btnPrintTransation.Name = "btnPrintTransation"
        Me.btnPrintTransation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrintTransation.Size = New System.Drawing.Size(49, 26)
        Me.btnPrintTransation.TabIndex = 2
        Me.btnPrintTransation.Text = "PRINT"
        Me.btnPrintTransation.UseVisualStyleBackColor = False
        '
        'btnModifyTransaction
        '
        Me.btnModifyTransaction.BackColor = System.Drawing.Color.White
        Me.btnModifyTransaction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnModifyTransaction.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModifyTransaction.ForeColor = System.Drawing.Color.Navy
        Me.btnModifyTransaction.Location = New System.Drawing.Point(51, 0)
        Me.btnModifyTransaction.Name = "btnModifyTransaction"
        Me.btnModifyTransaction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnModifyTransaction.Size = New System.Drawing.Size(49, 26)
        Me.btnModifyTransaction.TabIndex = 1
        Me.btnModifyTransaction.Text = "&MODIFY"
        Me.btnModifyTransaction.UseVisualStyleBackColor = False
        '
        'lblConverted
        '
        Me.lblConverted.BackColor = System.Drawing.Color.Navy
        Me.lblConverted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConverted.ForeColor = System.Drawing.Color.White
        Me.lblConverted.Location = New System.Drawing.Point(31, 27)
        Me.lblConverted.Name = "lblConverted"
        Me.lblConverted.Size = New System.Drawing.Size(537, 24)
        Me.lblConverted.TabIndex = 96
        Me.lblConverted.Text = "Item Tax Detail"
        Me.lblConverted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConverted.Visible = False
        '
        'panelPrintShadow
        '
        Me.panelPrintShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelPrintShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrintShadow.Location = New System.Drawing.Point(964, 77)
        Me.panelPrintShadow.Name = "panelPrintShadow"
        Me.panelPrintShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintShadow.Size = New System.Drawing.Size(345, 84)
        Me.panelPrintShadow.TabIndex = 103
        Me.panelPrintShadow.Text = "Frame4"
        '
        'txtItemNameL
        '
        Me.txtItemNameL.AcceptsReturn = True
        Me.txtItemNameL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtItemNameL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtItemNameL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemNameL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemNameL.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemNameL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtItemNameL.Location = New System.Drawing.Point(94, 78)
        Me.txtItemNameL.MaxLength = 0
        Me.txtItemNameL.Name = "txtItemNameL"
        Me.txtItemNameL.ReadOnly = True
        Me.txtItemNameL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemNameL.Size = New System.Drawing.Size(213, 22)
        Me.txtItemNameL.TabIndex = 8
        '
        'btnExitMain
        '
        Me.btnExitMain.BackColor = System.Drawing.Color.White
        Me.btnExitMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitMain.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExitMain.Image = My.Resources.Resources.back1
        Me.btnExitMain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExitMain.Location = New System.Drawing.Point(414, 496)
        Me.btnExitMain.Name = "btnExitMain"
        Me.btnExitMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitMain.Size = New System.Drawing.Size(114, 56)
        Me.btnExitMain.TabIndex = 95
        Me.btnExitMain.Text = "Exit"
        Me.btnExitMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExitMain.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1130, 29)
        Me.lblTitle.TabIndex = 99
        Me.lblTitle.Text = "Label28"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Image = My.Resources.Resources.save1
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(569, 496)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSave.Size = New System.Drawing.Size(114, 56)
        Me.btnSave.TabIndex = 94
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtL_axis
        '
        Me.txtL_axis.AcceptsReturn = True
        Me.txtL_axis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtL_axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtL_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_axis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_axis.Location = New System.Drawing.Point(588, 78)
        Me.txtL_axis.MaxLength = 0
        Me.txtL_axis.Name = "txtL_axis"
        Me.txtL_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_axis.Size = New System.Drawing.Size(83, 22)
        Me.txtL_axis.TabIndex = 12
        Me.txtL_axis.Text = "Text8"
        Me.txtL_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelEntryItem
        '
        Me.panelEntryItem.BackColor = System.Drawing.Color.Transparent
        Me.panelEntryItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEntryItem.Controls.Add(Me.LblRemark)
        Me.panelEntryItem.Controls.Add(Me.lblDuplicate)
        Me.panelEntryItem.Controls.Add(Me.txtF_qty)
        Me.panelEntryItem.Controls.Add(Me.txtR_sph)
        Me.panelEntryItem.Controls.Add(Me.txtDiaL)
        Me.panelEntryItem.Controls.Add(Me.txtDiaR)
        Me.panelEntryItem.Controls.Add(Me.txtF_name)
        Me.panelEntryItem.Controls.Add(Me.txtItemNameL)
        Me.panelEntryItem.Controls.Add(Me.txtItemNameR)
        Me.panelEntryItem.Controls.Add(Me.txtL_axis)
        Me.panelEntryItem.Controls.Add(Me.txtL_cyl)
        Me.panelEntryItem.Controls.Add(Me.panelItemHeader)
        Me.panelEntryItem.Controls.Add(Me.txtL_sph)
        Me.panelEntryItem.Controls.Add(Me.txtR_qty)
        Me.panelEntryItem.Controls.Add(Me.txtR_add)
        Me.panelEntryItem.Controls.Add(Me.txtR_axis)
        Me.panelEntryItem.Controls.Add(Me.txtR_cyl)
        Me.panelEntryItem.Controls.Add(Me.txtL_qty)
        Me.panelEntryItem.Controls.Add(Me.txtL_add)
        Me.panelEntryItem.Controls.Add(Me.lblLeftEye)
        Me.panelEntryItem.Controls.Add(Me.lblRightEye)
        Me.panelEntryItem.Controls.Add(Me.lblFrameName)
        Me.panelEntryItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEntryItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEntryItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelEntryItem.Location = New System.Drawing.Point(10, 113)
        Me.panelEntryItem.Name = "panelEntryItem"
        Me.panelEntryItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEntryItem.Size = New System.Drawing.Size(865, 203)
        Me.panelEntryItem.TabIndex = 97
        Me.panelEntryItem.Text = "Frame1"
        '
        'LblRemark
        '
        Me.LblRemark.BackColor = System.Drawing.Color.Transparent
        Me.LblRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRemark.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblRemark.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRemark.ForeColor = System.Drawing.Color.Red
        Me.LblRemark.Location = New System.Drawing.Point(0, 149)
        Me.LblRemark.Name = "LblRemark"
        Me.LblRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRemark.Size = New System.Drawing.Size(863, 26)
        Me.LblRemark.TabIndex = 102
        Me.LblRemark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtL_cyl
        '
        Me.txtL_cyl.AcceptsReturn = True
        Me.txtL_cyl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtL_cyl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtL_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_cyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_cyl.Location = New System.Drawing.Point(500, 78)
        Me.txtL_cyl.MaxLength = 0
        Me.txtL_cyl.Name = "txtL_cyl"
        Me.txtL_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_cyl.Size = New System.Drawing.Size(83, 22)
        Me.txtL_cyl.TabIndex = 11
        Me.txtL_cyl.Text = "Text7"
        Me.txtL_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_sph
        '
        Me.txtL_sph.AcceptsReturn = True
        Me.txtL_sph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtL_sph.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtL_sph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_sph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_sph.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_sph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_sph.Location = New System.Drawing.Point(412, 78)
        Me.txtL_sph.MaxLength = 0
        Me.txtL_sph.Name = "txtL_sph"
        Me.txtL_sph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_sph.Size = New System.Drawing.Size(83, 22)
        Me.txtL_sph.TabIndex = 10
        Me.txtL_sph.Text = "Text6"
        Me.txtL_sph.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_qty
        '
        Me.txtR_qty.AcceptsReturn = True
        Me.txtR_qty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtR_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtR_qty.Location = New System.Drawing.Point(790, 37)
        Me.txtR_qty.MaxLength = 0
        Me.txtR_qty.Name = "txtR_qty"
        Me.txtR_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_qty.Size = New System.Drawing.Size(56, 22)
        Me.txtR_qty.TabIndex = 6
        Me.txtR_qty.Text = "Text5"
        Me.txtR_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtR_add
        '
        Me.txtR_add.AcceptsReturn = True
        Me.txtR_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR_add.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtR_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_add.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_add.Location = New System.Drawing.Point(677, 37)
        Me.txtR_add.MaxLength = 0
        Me.txtR_add.Name = "txtR_add"
        Me.txtR_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_add.Size = New System.Drawing.Size(83, 22)
        Me.txtR_add.TabIndex = 5
        Me.txtR_add.Text = "+99.00"
        Me.txtR_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_axis
        '
        Me.txtR_axis.AcceptsReturn = True
        Me.txtR_axis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR_axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtR_axis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_axis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_axis.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_axis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_axis.Location = New System.Drawing.Point(588, 37)
        Me.txtR_axis.MaxLength = 0
        Me.txtR_axis.Name = "txtR_axis"
        Me.txtR_axis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_axis.Size = New System.Drawing.Size(83, 22)
        Me.txtR_axis.TabIndex = 4
        Me.txtR_axis.Text = "Text3"
        Me.txtR_axis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtR_cyl
        '
        Me.txtR_cyl.AcceptsReturn = True
        Me.txtR_cyl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtR_cyl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtR_cyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtR_cyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtR_cyl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtR_cyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtR_cyl.Location = New System.Drawing.Point(499, 37)
        Me.txtR_cyl.MaxLength = 0
        Me.txtR_cyl.Name = "txtR_cyl"
        Me.txtR_cyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtR_cyl.Size = New System.Drawing.Size(83, 22)
        Me.txtR_cyl.TabIndex = 3
        Me.txtR_cyl.Text = "Text2"
        Me.txtR_cyl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtL_qty
        '
        Me.txtL_qty.AcceptsReturn = True
        Me.txtL_qty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtL_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtL_qty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_qty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_qty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtL_qty.Location = New System.Drawing.Point(790, 78)
        Me.txtL_qty.MaxLength = 0
        Me.txtL_qty.Name = "txtL_qty"
        Me.txtL_qty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_qty.Size = New System.Drawing.Size(56, 22)
        Me.txtL_qty.TabIndex = 14
        Me.txtL_qty.Text = "Text10"
        Me.txtL_qty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtL_add
        '
        Me.txtL_add.AcceptsReturn = True
        Me.txtL_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtL_add.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtL_add.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtL_add.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtL_add.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtL_add.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtL_add.Location = New System.Drawing.Point(677, 78)
        Me.txtL_add.MaxLength = 0
        Me.txtL_add.Name = "txtL_add"
        Me.txtL_add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtL_add.Size = New System.Drawing.Size(83, 22)
        Me.txtL_add.TabIndex = 13
        Me.txtL_add.Text = "Text9"
        Me.txtL_add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLeftEye
        '
        Me.lblLeftEye.BackColor = System.Drawing.Color.Transparent
        Me.lblLeftEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftEye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLeftEye.Location = New System.Drawing.Point(5, 78)
        Me.lblLeftEye.Name = "lblLeftEye"
        Me.lblLeftEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftEye.Size = New System.Drawing.Size(87, 22)
        Me.lblLeftEye.TabIndex = 32
        Me.lblLeftEye.Text = "L.EYE :"
        '
        'lblRightEye
        '
        Me.lblRightEye.BackColor = System.Drawing.Color.Transparent
        Me.lblRightEye.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightEye.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightEye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRightEye.Location = New System.Drawing.Point(5, 37)
        Me.lblRightEye.Name = "lblRightEye"
        Me.lblRightEye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightEye.Size = New System.Drawing.Size(87, 22)
        Me.lblRightEye.TabIndex = 31
        Me.lblRightEye.Text = "R.EYE :"
        '
        'lblFrameName
        '
        Me.lblFrameName.BackColor = System.Drawing.Color.Transparent
        Me.lblFrameName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrameName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrameName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFrameName.Location = New System.Drawing.Point(5, 119)
        Me.lblFrameName.Name = "lblFrameName"
        Me.lblFrameName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrameName.Size = New System.Drawing.Size(87, 22)
        Me.lblFrameName.TabIndex = 30
        Me.lblFrameName.Text = "FRAME :"
        '
        'txtRemarkBlank
        '
        Me.txtRemarkBlank.AcceptsReturn = True
        Me.txtRemarkBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRemarkBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemarkBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemarkBlank.Location = New System.Drawing.Point(93, 115)
        Me.txtRemarkBlank.MaxLength = 0
        Me.txtRemarkBlank.Name = "txtRemarkBlank"
        Me.txtRemarkBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemarkBlank.Size = New System.Drawing.Size(751, 22)
        Me.txtRemarkBlank.TabIndex = 8
        '
        'lblRemarkHead
        '
        Me.lblRemarkHead.BackColor = System.Drawing.Color.Transparent
        Me.lblRemarkHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemarkHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemarkHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRemarkHead.Location = New System.Drawing.Point(2, 115)
        Me.lblRemarkHead.Name = "lblRemarkHead"
        Me.lblRemarkHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemarkHead.Size = New System.Drawing.Size(87, 22)
        Me.lblRemarkHead.TabIndex = 30
        Me.lblRemarkHead.Text = "REMARK:"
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
        Me.Label21.Size = New System.Drawing.Size(456, 30)
        Me.Label21.TabIndex = 60
        Me.Label21.Text = "PRINT JOB"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnJobPrintSingle
        '
        Me.btnJobPrintSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobPrintSingle.BackColor = System.Drawing.Color.White
        Me.btnJobPrintSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobPrintSingle.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobPrintSingle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnJobPrintSingle.Location = New System.Drawing.Point(102, 88)
        Me.btnJobPrintSingle.Name = "btnJobPrintSingle"
        Me.btnJobPrintSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobPrintSingle.Size = New System.Drawing.Size(84, 35)
        Me.btnJobPrintSingle.TabIndex = 2
        Me.btnJobPrintSingle.Text = "Print"
        Me.btnJobPrintSingle.UseVisualStyleBackColor = False
        '
        'panelPrintBut
        '
        Me.panelPrintBut.BackColor = System.Drawing.Color.PeachPuff
        Me.panelPrintBut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintBut.Controls.Add(Me.txtFormatNameJOB)
        Me.panelPrintBut.Controls.Add(Me.btnExitPrint)
        Me.panelPrintBut.Controls.Add(Me.btnJobPreviewSingle)
        Me.panelPrintBut.Controls.Add(Me.BtnWhatsApp)
        Me.panelPrintBut.Controls.Add(Me.BtnEmail)
        Me.panelPrintBut.Controls.Add(Me.btnJobPrintSingle)
        Me.panelPrintBut.Controls.Add(Me.Label21)
        Me.panelPrintBut.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintBut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintBut.Location = New System.Drawing.Point(1034, 167)
        Me.panelPrintBut.Name = "panelPrintBut"
        Me.panelPrintBut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintBut.Size = New System.Drawing.Size(458, 141)
        Me.panelPrintBut.TabIndex = 98
        '
        'txtFormatNameJOB
        '
        Me.txtFormatNameJOB.AcceptsReturn = True
        Me.txtFormatNameJOB.BackColor = System.Drawing.Color.White
        Me.txtFormatNameJOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormatNameJOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormatNameJOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormatNameJOB.ForeColor = System.Drawing.Color.Blue
        Me.txtFormatNameJOB.Location = New System.Drawing.Point(17, 47)
        Me.txtFormatNameJOB.MaxLength = 0
        Me.txtFormatNameJOB.Name = "txtFormatNameJOB"
        Me.txtFormatNameJOB.ReadOnly = True
        Me.txtFormatNameJOB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormatNameJOB.Size = New System.Drawing.Size(419, 22)
        Me.txtFormatNameJOB.TabIndex = 0
        '
        'btnExitPrint
        '
        Me.btnExitPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExitPrint.BackColor = System.Drawing.Color.White
        Me.btnExitPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitPrint.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExitPrint.Location = New System.Drawing.Point(354, 88)
        Me.btnExitPrint.Name = "btnExitPrint"
        Me.btnExitPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitPrint.Size = New System.Drawing.Size(84, 35)
        Me.btnExitPrint.TabIndex = 5
        Me.btnExitPrint.Text = "Exit"
        Me.btnExitPrint.UseVisualStyleBackColor = False
        '
        'btnJobPreviewSingle
        '
        Me.btnJobPreviewSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnJobPreviewSingle.BackColor = System.Drawing.Color.White
        Me.btnJobPreviewSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJobPreviewSingle.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobPreviewSingle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnJobPreviewSingle.Location = New System.Drawing.Point(18, 88)
        Me.btnJobPreviewSingle.Name = "btnJobPreviewSingle"
        Me.btnJobPreviewSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJobPreviewSingle.Size = New System.Drawing.Size(84, 35)
        Me.btnJobPreviewSingle.TabIndex = 1
        Me.btnJobPreviewSingle.Text = "View"
        Me.btnJobPreviewSingle.UseVisualStyleBackColor = False
        '
        'BtnWhatsApp
        '
        Me.BtnWhatsApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnWhatsApp.BackColor = System.Drawing.Color.White
        Me.BtnWhatsApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnWhatsApp.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWhatsApp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnWhatsApp.Location = New System.Drawing.Point(270, 88)
        Me.BtnWhatsApp.Name = "BtnWhatsApp"
        Me.BtnWhatsApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnWhatsApp.Size = New System.Drawing.Size(84, 35)
        Me.BtnWhatsApp.TabIndex = 4
        Me.BtnWhatsApp.Text = "W.App"
        Me.BtnWhatsApp.UseVisualStyleBackColor = False
        '
        'BtnEmail
        '
        Me.BtnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnEmail.BackColor = System.Drawing.Color.White
        Me.BtnEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnEmail.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnEmail.Location = New System.Drawing.Point(186, 88)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnEmail.Size = New System.Drawing.Size(84, 35)
        Me.BtnEmail.TabIndex = 3
        Me.BtnEmail.Text = "Email"
        Me.BtnEmail.UseVisualStyleBackColor = False
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCity.Location = New System.Drawing.Point(174, 60)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(434, 20)
        Me.lblCity.TabIndex = 2
        Me.lblCity.Text = "Label25"
        '
        'lblEntryDate
        '
        Me.lblEntryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryDate.Location = New System.Drawing.Point(381, 5)
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryDate.Size = New System.Drawing.Size(133, 20)
        Me.lblEntryDate.TabIndex = 33
        Me.lblEntryDate.Text = "Entry Date:"
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEntryNo.Location = New System.Drawing.Point(4, 5)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(175, 20)
        Me.lblEntryNo.TabIndex = 34
        Me.lblEntryNo.Text = "Job Entry No. : "
        '
        'lblPartyName
        '
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPartyName.Location = New System.Drawing.Point(4, 32)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyName.Size = New System.Drawing.Size(175, 20)
        Me.lblPartyName.TabIndex = 35
        Me.lblPartyName.Text = "Bill to Name  :"
        '
        'lblDelDate
        '
        Me.lblDelDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDelDate.Location = New System.Drawing.Point(649, 5)
        Me.lblDelDate.Name = "lblDelDate"
        Me.lblDelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDelDate.Size = New System.Drawing.Size(131, 20)
        Me.lblDelDate.TabIndex = 36
        Me.lblDelDate.Text = "Del. Date :"
        '
        'txtPartyName
        '
        Me.txtPartyName.AcceptsReturn = True
        Me.txtPartyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPartyName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPartyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPartyName.Location = New System.Drawing.Point(177, 31)
        Me.txtPartyName.MaxLength = 0
        Me.txtPartyName.Name = "txtPartyName"
        Me.txtPartyName.ReadOnly = True
        Me.txtPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPartyName.Size = New System.Drawing.Size(400, 22)
        Me.txtPartyName.TabIndex = 4
        '
        'txtEntryNo
        '
        Me.txtEntryNo.AcceptsReturn = True
        Me.txtEntryNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryNo.Location = New System.Drawing.Point(177, 4)
        Me.txtEntryNo.MaxLength = 0
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntryNo.Size = New System.Drawing.Size(198, 22)
        Me.txtEntryNo.TabIndex = 0
        Me.txtEntryNo.Text = "Text11"
        '
        'txtEntryDate
        '
        Me.txtEntryDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEntryDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEntryDate.Location = New System.Drawing.Point(516, 4)
        Me.txtEntryDate.Mask = "00-00-0000"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(113, 22)
        Me.txtEntryDate.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(914, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(87, 20)
        Me.lblStatus.TabIndex = 39
        Me.lblStatus.Text = "Status: "
        '
        'txtDelDate
        '
        Me.txtDelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDelDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDelDate.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDelDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDelDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDelDate.Location = New System.Drawing.Point(778, 4)
        Me.txtDelDate.Mask = "00-00-0000"
        Me.txtDelDate.Name = "txtDelDate"
        Me.txtDelDate.Size = New System.Drawing.Size(125, 22)
        Me.txtDelDate.TabIndex = 2
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStatus.Location = New System.Drawing.Point(999, 4)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(114, 22)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = "Text11"
        '
        'TxtSalMan
        '
        Me.TxtSalMan.AcceptsReturn = True
        Me.TxtSalMan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSalMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSalMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSalMan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtSalMan.Location = New System.Drawing.Point(778, 30)
        Me.TxtSalMan.MaxLength = 0
        Me.TxtSalMan.Name = "TxtSalMan"
        Me.TxtSalMan.ReadOnly = True
        Me.TxtSalMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSalMan.Size = New System.Drawing.Size(335, 22)
        Me.TxtSalMan.TabIndex = 5
        Me.TxtSalMan.Visible = False
        '
        'LblSalesMan
        '
        Me.LblSalesMan.BackColor = System.Drawing.Color.Transparent
        Me.LblSalesMan.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblSalesMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSalesMan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblSalesMan.Location = New System.Drawing.Point(649, 31)
        Me.LblSalesMan.Name = "LblSalesMan"
        Me.LblSalesMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSalesMan.Size = New System.Drawing.Size(131, 20)
        Me.LblSalesMan.TabIndex = 52
        Me.LblSalesMan.Text = "Sal.Man   :"
        Me.LblSalesMan.Visible = False
        '
        'panelEntryMain
        '
        Me.panelEntryMain.BackColor = System.Drawing.Color.White
        Me.panelEntryMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEntryMain.Controls.Add(Me.LblSalesMan)
        Me.panelEntryMain.Controls.Add(Me.TxtSalMan)
        Me.panelEntryMain.Controls.Add(Me.lblCity)
        Me.panelEntryMain.Controls.Add(Me.txtStatus)
        Me.panelEntryMain.Controls.Add(Me.txtDelDate)
        Me.panelEntryMain.Controls.Add(Me.lblStatus)
        Me.panelEntryMain.Controls.Add(Me.txtEntryDate)
        Me.panelEntryMain.Controls.Add(Me.txtEntryNo)
        Me.panelEntryMain.Controls.Add(Me.txtPartyName)
        Me.panelEntryMain.Controls.Add(Me.lblDelDate)
        Me.panelEntryMain.Controls.Add(Me.lblPartyName)
        Me.panelEntryMain.Controls.Add(Me.lblEntryNo)
        Me.panelEntryMain.Controls.Add(Me.lblEntryDate)
        Me.panelEntryMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelEntryMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEntryMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelEntryMain.Location = New System.Drawing.Point(4, 32)
        Me.panelEntryMain.Name = "panelEntryMain"
        Me.panelEntryMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelEntryMain.Size = New System.Drawing.Size(1124, 82)
        Me.panelEntryMain.TabIndex = 96
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LblLAxisTool)
        Me.Panel1.Controls.Add(Me.LblRAxisTool)
        Me.Panel1.Controls.Add(Me.LblLCrossTool)
        Me.Panel1.Controls.Add(Me.LblRCrossTool)
        Me.Panel1.Controls.Add(Me.LblLCurvTool)
        Me.Panel1.Controls.Add(Me.LblLBaseTool)
        Me.Panel1.Controls.Add(Me.LblRCurvTool)
        Me.Panel1.Controls.Add(Me.LblRBaseTool)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TxtRIndexBlank)
        Me.Panel1.Controls.Add(Me.TxtLBaseBlank)
        Me.Panel1.Controls.Add(Me.TxtRBaseBlank)
        Me.Panel1.Controls.Add(Me.TxtLItemBlank)
        Me.Panel1.Controls.Add(Me.TxtRItemBlank)
        Me.Panel1.Controls.Add(Me.TxtLSagBlank)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.TxtLIndexBlank)
        Me.Panel1.Controls.Add(Me.txtRemarkBlank)
        Me.Panel1.Controls.Add(Me.TxtRSagBlank)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.lblRemarkHead)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Panel1.Location = New System.Drawing.Point(0, 315)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(1130, 203)
        Me.Panel1.TabIndex = 107
        Me.Panel1.Text = "Frame1"
        '
        'LblLAxisTool
        '
        Me.LblLAxisTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLAxisTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblLAxisTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblLAxisTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLAxisTool.ForeColor = System.Drawing.Color.White
        Me.LblLAxisTool.Location = New System.Drawing.Point(1056, 78)
        Me.LblLAxisTool.Name = "LblLAxisTool"
        Me.LblLAxisTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLAxisTool.Size = New System.Drawing.Size(56, 21)
        Me.LblLAxisTool.TabIndex = 104
        Me.LblLAxisTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRAxisTool
        '
        Me.LblRAxisTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRAxisTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblRAxisTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRAxisTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRAxisTool.ForeColor = System.Drawing.Color.White
        Me.LblRAxisTool.Location = New System.Drawing.Point(1055, 38)
        Me.LblRAxisTool.Name = "LblRAxisTool"
        Me.LblRAxisTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRAxisTool.Size = New System.Drawing.Size(56, 21)
        Me.LblRAxisTool.TabIndex = 104
        Me.LblRAxisTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLCrossTool
        '
        Me.LblLCrossTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLCrossTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblLCrossTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblLCrossTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLCrossTool.ForeColor = System.Drawing.Color.White
        Me.LblLCrossTool.Location = New System.Drawing.Point(955, 78)
        Me.LblLCrossTool.Name = "LblLCrossTool"
        Me.LblLCrossTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLCrossTool.Size = New System.Drawing.Size(83, 21)
        Me.LblLCrossTool.TabIndex = 103
        Me.LblLCrossTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRCrossTool
        '
        Me.LblRCrossTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRCrossTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblRCrossTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRCrossTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRCrossTool.ForeColor = System.Drawing.Color.White
        Me.LblRCrossTool.Location = New System.Drawing.Point(954, 38)
        Me.LblRCrossTool.Name = "LblRCrossTool"
        Me.LblRCrossTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRCrossTool.Size = New System.Drawing.Size(83, 21)
        Me.LblRCrossTool.TabIndex = 103
        Me.LblRCrossTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLBaseTool
        '
        Me.LblLBaseTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLBaseTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblLBaseTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblLBaseTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLBaseTool.ForeColor = System.Drawing.Color.White
        Me.LblLBaseTool.Location = New System.Drawing.Point(854, 78)
        Me.LblLBaseTool.Name = "LblLBaseTool"
        Me.LblLBaseTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLBaseTool.Size = New System.Drawing.Size(83, 21)
        Me.LblLBaseTool.TabIndex = 102
        Me.LblLBaseTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRBaseTool
        '
        Me.LblRBaseTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRBaseTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblRBaseTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRBaseTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRBaseTool.ForeColor = System.Drawing.Color.White
        Me.LblRBaseTool.Location = New System.Drawing.Point(853, 38)
        Me.LblRBaseTool.Name = "LblRBaseTool"
        Me.LblRBaseTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRBaseTool.Size = New System.Drawing.Size(83, 21)
        Me.LblRBaseTool.TabIndex = 102
        Me.LblRBaseTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(0, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(1128, 26)
        Me.Label2.TabIndex = 81
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRIndexBlank
        '
        Me.TxtRIndexBlank.AcceptsReturn = True
        Me.TxtRIndexBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRIndexBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRIndexBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRIndexBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRIndexBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRIndexBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRIndexBlank.Location = New System.Drawing.Point(592, 37)
        Me.TxtRIndexBlank.MaxLength = 0
        Me.TxtRIndexBlank.Name = "TxtRIndexBlank"
        Me.TxtRIndexBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRIndexBlank.Size = New System.Drawing.Size(83, 22)
        Me.TxtRIndexBlank.TabIndex = 2
        Me.TxtRIndexBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLBaseBlank
        '
        Me.TxtLBaseBlank.AcceptsReturn = True
        Me.TxtLBaseBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLBaseBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtLBaseBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtLBaseBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLBaseBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLBaseBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLBaseBlank.Location = New System.Drawing.Point(506, 78)
        Me.TxtLBaseBlank.MaxLength = 10
        Me.TxtLBaseBlank.Name = "TxtLBaseBlank"
        Me.TxtLBaseBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLBaseBlank.Size = New System.Drawing.Size(83, 22)
        Me.TxtLBaseBlank.TabIndex = 5
        Me.TxtLBaseBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRBaseBlank
        '
        Me.TxtRBaseBlank.AcceptsReturn = True
        Me.TxtRBaseBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRBaseBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRBaseBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRBaseBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRBaseBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRBaseBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRBaseBlank.Location = New System.Drawing.Point(506, 37)
        Me.TxtRBaseBlank.MaxLength = 0
        Me.TxtRBaseBlank.Name = "TxtRBaseBlank"
        Me.TxtRBaseBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRBaseBlank.Size = New System.Drawing.Size(83, 22)
        Me.TxtRBaseBlank.TabIndex = 1
        Me.TxtRBaseBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtLItemBlank
        '
        Me.TxtLItemBlank.AcceptsReturn = True
        Me.TxtLItemBlank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLItemBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtLItemBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtLItemBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLItemBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLItemBlank.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtLItemBlank.Location = New System.Drawing.Point(94, 78)
        Me.TxtLItemBlank.MaxLength = 0
        Me.TxtLItemBlank.Name = "TxtLItemBlank"
        Me.TxtLItemBlank.ReadOnly = True
        Me.TxtLItemBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLItemBlank.Size = New System.Drawing.Size(385, 22)
        Me.TxtLItemBlank.TabIndex = 4
        '
        'TxtRItemBlank
        '
        Me.TxtRItemBlank.AcceptsReturn = True
        Me.TxtRItemBlank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRItemBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRItemBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRItemBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRItemBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRItemBlank.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TxtRItemBlank.Location = New System.Drawing.Point(94, 37)
        Me.TxtRItemBlank.MaxLength = 0
        Me.TxtRItemBlank.Name = "TxtRItemBlank"
        Me.TxtRItemBlank.ReadOnly = True
        Me.TxtRItemBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRItemBlank.Size = New System.Drawing.Size(385, 22)
        Me.TxtRItemBlank.TabIndex = 0
        '
        'TxtLSagBlank
        '
        Me.TxtLSagBlank.AcceptsReturn = True
        Me.TxtLSagBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLSagBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtLSagBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtLSagBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLSagBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLSagBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLSagBlank.Location = New System.Drawing.Point(677, 78)
        Me.TxtLSagBlank.MaxLength = 9
        Me.TxtLSagBlank.Name = "TxtLSagBlank"
        Me.TxtLSagBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLSagBlank.Size = New System.Drawing.Size(77, 22)
        Me.TxtLSagBlank.TabIndex = 7
        Me.TxtLSagBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Location = New System.Drawing.Point(-1, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1130, 27)
        Me.Panel2.TabIndex = 101
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(1055, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(56, 21)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "AXIS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(954, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(83, 21)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "CROSS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(853, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(83, 21)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "BASE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(767, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(83, 21)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "CURV."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(592, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(83, 21)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "INDEX"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(3, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(476, 25)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Tool Calculation"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(506, 1)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(77, 21)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "BASE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(677, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(77, 21)
        Me.Label12.TabIndex = 58
        Me.Label12.Text = "SAG"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLIndexBlank
        '
        Me.TxtLIndexBlank.AcceptsReturn = True
        Me.TxtLIndexBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLIndexBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtLIndexBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtLIndexBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtLIndexBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLIndexBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtLIndexBlank.Location = New System.Drawing.Point(592, 78)
        Me.TxtLIndexBlank.MaxLength = 11
        Me.TxtLIndexBlank.Name = "TxtLIndexBlank"
        Me.TxtLIndexBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtLIndexBlank.Size = New System.Drawing.Size(83, 22)
        Me.TxtLIndexBlank.TabIndex = 6
        Me.TxtLIndexBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRSagBlank
        '
        Me.TxtRSagBlank.AcceptsReturn = True
        Me.TxtRSagBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRSagBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRSagBlank.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRSagBlank.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtRSagBlank.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRSagBlank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtRSagBlank.Location = New System.Drawing.Point(677, 37)
        Me.TxtRSagBlank.MaxLength = 0
        Me.TxtRSagBlank.Name = "TxtRSagBlank"
        Me.TxtRSagBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtRSagBlank.Size = New System.Drawing.Size(77, 22)
        Me.TxtRSagBlank.TabIndex = 3
        Me.TxtRSagBlank.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(5, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(87, 22)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "L.EYE :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(5, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(87, 22)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "R.EYE :"
        '
        'LblRCurvTool
        '
        Me.LblRCurvTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRCurvTool.BackColor = System.Drawing.Color.Silver
        Me.LblRCurvTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRCurvTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRCurvTool.ForeColor = System.Drawing.Color.Black
        Me.LblRCurvTool.Location = New System.Drawing.Point(764, 38)
        Me.LblRCurvTool.Name = "LblRCurvTool"
        Me.LblRCurvTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRCurvTool.Size = New System.Drawing.Size(83, 21)
        Me.LblRCurvTool.TabIndex = 102
        Me.LblRCurvTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLCurvTool
        '
        Me.LblLCurvTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLCurvTool.BackColor = System.Drawing.Color.Silver
        Me.LblLCurvTool.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblLCurvTool.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLCurvTool.ForeColor = System.Drawing.Color.Black
        Me.LblLCurvTool.Location = New System.Drawing.Point(765, 78)
        Me.LblLCurvTool.Name = "LblLCurvTool"
        Me.LblLCurvTool.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblLCurvTool.Size = New System.Drawing.Size(83, 21)
        Me.LblLCurvTool.TabIndex = 102
        Me.LblLCurvTool.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpticalToolCalcForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1130, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelCancel)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelModify)
        Me.Controls.Add(Me.panelPrintShadow)
        Me.Controls.Add(Me.btnExitMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.panelPrintBut)
        Me.Controls.Add(Me.panelEntryMain)
        Me.Controls.Add(Me.panelEntryItem)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OpticalToolCalcForm"
        Me.panelItemHeader.ResumeLayout(False)
        Me.panelCancel.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        Me.panelModify.ResumeLayout(False)
        Me.panelEntryItem.ResumeLayout(False)
        Me.panelEntryItem.PerformLayout()
        Me.panelPrintBut.ResumeLayout(False)
        Me.panelPrintBut.PerformLayout()
        Me.panelEntryMain.ResumeLayout(False)
        Me.panelEntryMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
