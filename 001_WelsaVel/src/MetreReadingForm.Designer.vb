<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetreReadingForm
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
        Me.panelItemDetail = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeaderItem = New System.Windows.Forms.Panel()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblTesting = New System.Windows.Forms.Label()
        Me.lblDispensed = New System.Windows.Forms.Label()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblMachine = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnAddNozel = New System.Windows.Forms.Button()
        Me.txtBillDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblBillDate = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.DGV2 = New System.Windows.Forms.DataGridView()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelAddMetre = New System.Windows.Forms.Panel()
        Me.btnCancelMetre = New System.Windows.Forms.Button()
        Me.btnOkMetre = New System.Windows.Forms.Button()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMetre = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelProductName = New System.Windows.Forms.Panel()
        Me.panelStart = New System.Windows.Forms.Panel()
        Me.panelEnd = New System.Windows.Forms.Panel()
        Me.panelDispend = New System.Windows.Forms.Panel()
        Me.panelTesting = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveQuit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnChallanToBill = New System.Windows.Forms.Button()
        Me.btnNotSaveBill = New System.Windows.Forms.Button()
        Me.btnSaveBill = New System.Windows.Forms.Button()
        Me.panelItemDetail.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeaderItem.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAddMetre.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lblTitle.Size = New System.Drawing.Size(1104, 27)
        Me.lblTitle.TabIndex = 38
        Me.lblTitle.Text = "METER READING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelItemDetail
        '
        Me.panelItemDetail.BackColor = System.Drawing.SystemColors.Window
        Me.panelItemDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemDetail.Controls.Add(Me.DGV)
        Me.panelItemDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelItemDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelItemDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelItemDetail.Location = New System.Drawing.Point(0, 106)
        Me.panelItemDetail.Name = "panelItemDetail"
        Me.panelItemDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelItemDetail.Size = New System.Drawing.Size(1020, 61)
        Me.panelItemDetail.TabIndex = 81
        Me.panelItemDetail.Text = "Frame12"
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(0, 2)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(1004, 49)
        Me.DGV.TabIndex = 55
        '
        'panelHeaderItem
        '
        Me.panelHeaderItem.BackColor = System.Drawing.Color.White
        Me.panelHeaderItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderItem.Controls.Add(Me.lblStart)
        Me.panelHeaderItem.Controls.Add(Me.lblTesting)
        Me.panelHeaderItem.Controls.Add(Me.lblDispensed)
        Me.panelHeaderItem.Controls.Add(Me.lblEnd)
        Me.panelHeaderItem.Controls.Add(Me.lblMachine)
        Me.panelHeaderItem.Controls.Add(Me.lblItemName)
        Me.panelHeaderItem.Location = New System.Drawing.Point(3, 73)
        Me.panelHeaderItem.Name = "panelHeaderItem"
        Me.panelHeaderItem.Size = New System.Drawing.Size(1024, 27)
        Me.panelHeaderItem.TabIndex = 82
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(315, 1)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(185, 20)
        Me.lblStart.TabIndex = 3
        Me.lblStart.Text = "START"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTesting
        '
        Me.lblTesting.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTesting.Location = New System.Drawing.Point(869, 1)
        Me.lblTesting.Name = "lblTesting"
        Me.lblTesting.Size = New System.Drawing.Size(123, 20)
        Me.lblTesting.TabIndex = 6
        Me.lblTesting.Text = "TESTING"
        Me.lblTesting.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDispensed
        '
        Me.lblDispensed.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispensed.Location = New System.Drawing.Point(694, 1)
        Me.lblDispensed.Name = "lblDispensed"
        Me.lblDispensed.Size = New System.Drawing.Size(175, 20)
        Me.lblDispensed.TabIndex = 5
        Me.lblDispensed.Text = "DISPENSED"
        Me.lblDispensed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEnd
        '
        Me.lblEnd.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(500, 1)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(194, 20)
        Me.lblEnd.TabIndex = 4
        Me.lblEnd.Text = "END"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMachine
        '
        Me.lblMachine.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachine.Location = New System.Drawing.Point(3, 1)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(102, 20)
        Me.lblMachine.TabIndex = 2
        Me.lblMachine.Text = "MACHINE"
        Me.lblMachine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(105, 1)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(210, 20)
        Me.lblItemName.TabIndex = 1
        Me.lblItemName.Text = "PRODUCT NAME"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.White
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblEntryNo)
        Me.panelHeader.Controls.Add(Me.Label12)
        Me.panelHeader.Controls.Add(Me.btnAddNozel)
        Me.panelHeader.Controls.Add(Me.txtBillDate)
        Me.panelHeader.Controls.Add(Me.lblBillDate)
        Me.panelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelHeader.Location = New System.Drawing.Point(1, 33)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelHeader.Size = New System.Drawing.Size(1025, 37)
        Me.panelHeader.TabIndex = 83
        Me.panelHeader.Text = "Frame6"
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.Blue
        Me.lblEntryNo.Location = New System.Drawing.Point(151, 6)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(104, 24)
        Me.lblEntryNo.TabIndex = 15
        Me.lblEntryNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(5, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(140, 24)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Entry No.:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddNozel
        '
        Me.btnAddNozel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNozel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNozel.Location = New System.Drawing.Point(900, 3)
        Me.btnAddNozel.Name = "btnAddNozel"
        Me.btnAddNozel.Size = New System.Drawing.Size(118, 29)
        Me.btnAddNozel.TabIndex = 13
        Me.btnAddNozel.Text = "Add Metre"
        Me.btnAddNozel.UseVisualStyleBackColor = True
        '
        'txtBillDate
        '
        Me.txtBillDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBillDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtBillDate.Location = New System.Drawing.Point(394, 4)
        Me.txtBillDate.Mask = "00-00-0000"
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.Size = New System.Drawing.Size(137, 24)
        Me.txtBillDate.TabIndex = 2
        Me.txtBillDate.TabStop = False
        '
        'lblBillDate
        '
        Me.lblBillDate.BackColor = System.Drawing.Color.Transparent
        Me.lblBillDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBillDate.Location = New System.Drawing.Point(307, 4)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillDate.Size = New System.Drawing.Size(88, 24)
        Me.lblBillDate.TabIndex = 12
        Me.lblBillDate.Text = "Date :"
        Me.lblBillDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BackColor = System.Drawing.SystemColors.Window
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.DGV2)
        Me.panelFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFooter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFooter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFooter.Location = New System.Drawing.Point(1, 361)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFooter.Size = New System.Drawing.Size(1020, 173)
        Me.panelFooter.TabIndex = 84
        Me.panelFooter.Text = "Frame12"
        '
        'DGV2
        '
        Me.DGV2.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGV2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV2.Location = New System.Drawing.Point(3, 5)
        Me.DGV2.Name = "DGV2"
        Me.DGV2.Size = New System.Drawing.Size(1004, 101)
        Me.DGV2.TabIndex = 55
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(377, 192)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(481, 190)
        Me.panelShadow.TabIndex = 85
        '
        'panelAddMetre
        '
        Me.panelAddMetre.BackColor = System.Drawing.Color.White
        Me.panelAddMetre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAddMetre.Controls.Add(Me.btnCancelMetre)
        Me.panelAddMetre.Controls.Add(Me.btnOkMetre)
        Me.panelAddMetre.Controls.Add(Me.txtItem)
        Me.panelAddMetre.Controls.Add(Me.Label10)
        Me.panelAddMetre.Controls.Add(Me.txtOpening)
        Me.panelAddMetre.Controls.Add(Me.Label11)
        Me.panelAddMetre.Controls.Add(Me.txtMetre)
        Me.panelAddMetre.Controls.Add(Me.Label9)
        Me.panelAddMetre.Controls.Add(Me.Label8)
        Me.panelAddMetre.Location = New System.Drawing.Point(359, 174)
        Me.panelAddMetre.Name = "panelAddMetre"
        Me.panelAddMetre.Size = New System.Drawing.Size(481, 190)
        Me.panelAddMetre.TabIndex = 86
        '
        'btnCancelMetre
        '
        Me.btnCancelMetre.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelMetre.Location = New System.Drawing.Point(249, 145)
        Me.btnCancelMetre.Name = "btnCancelMetre"
        Me.btnCancelMetre.Size = New System.Drawing.Size(118, 29)
        Me.btnCancelMetre.TabIndex = 4
        Me.btnCancelMetre.Text = "&Cancle"
        Me.btnCancelMetre.UseVisualStyleBackColor = True
        '
        'btnOkMetre
        '
        Me.btnOkMetre.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkMetre.Location = New System.Drawing.Point(111, 145)
        Me.btnOkMetre.Name = "btnOkMetre"
        Me.btnOkMetre.Size = New System.Drawing.Size(118, 29)
        Me.btnOkMetre.TabIndex = 3
        Me.btnOkMetre.Text = "&Save"
        Me.btnOkMetre.UseVisualStyleBackColor = True
        '
        'txtItem
        '
        Me.txtItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.Location = New System.Drawing.Point(128, 81)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(306, 19)
        Me.txtItem.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(34, 79)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 20)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Item :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOpening
        '
        Me.txtOpening.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpening.Location = New System.Drawing.Point(128, 116)
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.Size = New System.Drawing.Size(306, 19)
        Me.txtOpening.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 23)
        Me.Label11.TabIndex = 61
        Me.Label11.Text = "Opening:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMetre
        '
        Me.txtMetre.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMetre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMetre.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMetre.Location = New System.Drawing.Point(128, 45)
        Me.txtMetre.Name = "txtMetre"
        Me.txtMetre.Size = New System.Drawing.Size(116, 19)
        Me.txtMetre.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(117, 20)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Machine:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Blue
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(479, 27)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "METER"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelProductName
        '
        Me.panelProductName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelProductName.Location = New System.Drawing.Point(107, 75)
        Me.panelProductName.Name = "panelProductName"
        Me.panelProductName.Size = New System.Drawing.Size(1, 350)
        Me.panelProductName.TabIndex = 87
        '
        'panelStart
        '
        Me.panelStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStart.Location = New System.Drawing.Point(398, 73)
        Me.panelStart.Name = "panelStart"
        Me.panelStart.Size = New System.Drawing.Size(1, 350)
        Me.panelStart.TabIndex = 88
        '
        'panelEnd
        '
        Me.panelEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEnd.Location = New System.Drawing.Point(599, 76)
        Me.panelEnd.Name = "panelEnd"
        Me.panelEnd.Size = New System.Drawing.Size(1, 350)
        Me.panelEnd.TabIndex = 89
        '
        'panelDispend
        '
        Me.panelDispend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDispend.Location = New System.Drawing.Point(734, 71)
        Me.panelDispend.Name = "panelDispend"
        Me.panelDispend.Size = New System.Drawing.Size(1, 350)
        Me.panelDispend.TabIndex = 90
        '
        'panelTesting
        '
        Me.panelTesting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTesting.Location = New System.Drawing.Point(886, 72)
        Me.panelTesting.Name = "panelTesting"
        Me.panelTesting.Size = New System.Drawing.Size(1, 350)
        Me.panelTesting.TabIndex = 91
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveQuit)
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnChallanToBill)
        Me.panelSave.Controls.Add(Me.btnNotSaveBill)
        Me.panelSave.Controls.Add(Me.btnSaveBill)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(382, 220)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(340, 103)
        Me.panelSave.TabIndex = 92
        '
        'btnSaveQuit
        '
        Me.btnSaveQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveQuit.Location = New System.Drawing.Point(174, 52)
        Me.btnSaveQuit.Name = "btnSaveQuit"
        Me.btnSaveQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveQuit.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveQuit.TabIndex = 2
        Me.btnSaveQuit.Text = "&Quit"
        Me.btnSaveQuit.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(338, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnChallanToBill
        '
        Me.btnChallanToBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnChallanToBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChallanToBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChallanToBill.ForeColor = System.Drawing.Color.Navy
        Me.btnChallanToBill.Location = New System.Drawing.Point(254, 52)
        Me.btnChallanToBill.Name = "btnChallanToBill"
        Me.btnChallanToBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnChallanToBill.Size = New System.Drawing.Size(70, 33)
        Me.btnChallanToBill.TabIndex = 3
        Me.btnChallanToBill.Text = "&Bill"
        Me.btnChallanToBill.UseVisualStyleBackColor = False
        '
        'btnNotSaveBill
        '
        Me.btnNotSaveBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnNotSaveBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNotSaveBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotSaveBill.ForeColor = System.Drawing.Color.Navy
        Me.btnNotSaveBill.Location = New System.Drawing.Point(94, 52)
        Me.btnNotSaveBill.Name = "btnNotSaveBill"
        Me.btnNotSaveBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNotSaveBill.Size = New System.Drawing.Size(70, 33)
        Me.btnNotSaveBill.TabIndex = 1
        Me.btnNotSaveBill.Text = "&No"
        Me.btnNotSaveBill.UseVisualStyleBackColor = False
        '
        'btnSaveBill
        '
        Me.btnSaveBill.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveBill.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveBill.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveBill.Location = New System.Drawing.Point(14, 52)
        Me.btnSaveBill.Name = "btnSaveBill"
        Me.btnSaveBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveBill.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveBill.TabIndex = 0
        Me.btnSaveBill.Text = "&Yes"
        Me.btnSaveBill.UseVisualStyleBackColor = False
        '
        'MetreReadingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1104, 542)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelAddMetre)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelTesting)
        Me.Controls.Add(Me.panelDispend)
        Me.Controls.Add(Me.panelEnd)
        Me.Controls.Add(Me.panelStart)
        Me.Controls.Add(Me.panelProductName)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelItemDetail)
        Me.Controls.Add(Me.panelHeaderItem)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MetreReadingForm"
        Me.panelItemDetail.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeaderItem.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAddMetre.ResumeLayout(False)
        Me.panelAddMetre.PerformLayout()
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents panelItemDetail As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelHeaderItem As System.Windows.Forms.Panel
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblTesting As System.Windows.Forms.Label
    Friend WithEvents lblDispensed As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblMachine As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Public WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents txtBillDate As System.Windows.Forms.MaskedTextBox
    Public WithEvents lblBillDate As System.Windows.Forms.Label
    Public WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents DGV2 As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddNozel As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelAddMetre As System.Windows.Forms.Panel
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMetre As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelMetre As System.Windows.Forms.Button
    Friend WithEvents btnOkMetre As System.Windows.Forms.Button
    Friend WithEvents panelProductName As System.Windows.Forms.Panel
    Friend WithEvents panelStart As System.Windows.Forms.Panel
    Friend WithEvents panelEnd As System.Windows.Forms.Panel
    Friend WithEvents panelDispend As System.Windows.Forms.Panel
    Friend WithEvents panelTesting As System.Windows.Forms.Panel
    Friend WithEvents txtOpening As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents lblEntryNo As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents btnSaveQuit As System.Windows.Forms.Button
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnChallanToBill As System.Windows.Forms.Button
    Public WithEvents btnNotSaveBill As System.Windows.Forms.Button
    Public WithEvents btnSaveBill As System.Windows.Forms.Button
End Class
