<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempChallanForm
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
        Me.panelHeaderItem = New System.Windows.Forms.Panel()
        Me.lblItemSno = New System.Windows.Forms.Label()
        Me.lblItemQty = New System.Windows.Forms.Label()
        Me.lblItemQty1 = New System.Windows.Forms.Label()
        Me.lblItemRate = New System.Windows.Forms.Label()
        Me.lblItemFreeQty = New System.Windows.Forms.Label()
        Me.lblItemBatch = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.lblItemAmount = New System.Windows.Forms.Label()
        Me.panelLineMargin = New System.Windows.Forms.Panel()
        Me.panelLineSerial = New System.Windows.Forms.Panel()
        Me.panelLineAmount = New System.Windows.Forms.Panel()
        Me.panelLineDis = New System.Windows.Forms.Panel()
        Me.panelLineRate = New System.Windows.Forms.Panel()
        Me.panelLineQty = New System.Windows.Forms.Panel()
        Me.panelLineQty1 = New System.Windows.Forms.Panel()
        Me.panelLineBatch = New System.Windows.Forms.Panel()
        Me.panelLineCode = New System.Windows.Forms.Panel()
        Me.panelItemDetail = New System.Windows.Forms.Panel()
        Me.cmbReturn = New System.Windows.Forms.ComboBox()
        Me.txtItemBatch = New System.Windows.Forms.TextBox()
        Me.txtItemQty1 = New System.Windows.Forms.TextBox()
        Me.txtItemQty = New System.Windows.Forms.TextBox()
        Me.txtItemQtyFree = New System.Windows.Forms.TextBox()
        Me.txtItemRate = New System.Windows.Forms.TextBox()
        Me.txtItemDis1 = New System.Windows.Forms.TextBox()
        Me.txtItemAmount = New System.Windows.Forms.TextBox()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.txtItemDis2 = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelItemTaxDetail = New System.Windows.Forms.Panel()
        Me.txtItemDetailLBT = New System.Windows.Forms.TextBox()
        Me.lblLbtHead = New System.Windows.Forms.Label()
        Me.txtItemDetailTaxInEx = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark8 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark4 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark7 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark3 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark6 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark2 = New System.Windows.Forms.TextBox()
        Me.txtItemDetailRemark5 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtItemDetailRemark1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtItemDetailClaimQty = New System.Windows.Forms.TextBox()
        Me.txtItemDetailClaimAmt = New System.Windows.Forms.TextBox()
        Me.txtExtraOnUnit = New System.Windows.Forms.TextBox()
        Me.txtItemDetailTaxType = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtItemDetailClaimP = New System.Windows.Forms.TextBox()
        Me.txtItemDetailMrp = New System.Windows.Forms.TextBox()
        Me.txtExtraCharge = New System.Windows.Forms.TextBox()
        Me.txtItemDetailTax = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.panelHeaderItem.SuspendLayout()
        Me.panelItemDetail.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelItemTaxDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeaderItem
        '
        Me.panelHeaderItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.panelHeaderItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeaderItem.Controls.Add(Me.lblItemSno)
        Me.panelHeaderItem.Controls.Add(Me.lblItemQty)
        Me.panelHeaderItem.Controls.Add(Me.lblItemQty1)
        Me.panelHeaderItem.Controls.Add(Me.lblItemRate)
        Me.panelHeaderItem.Controls.Add(Me.lblItemFreeQty)
        Me.panelHeaderItem.Controls.Add(Me.lblItemBatch)
        Me.panelHeaderItem.Controls.Add(Me.lblItemName)
        Me.panelHeaderItem.Controls.Add(Me.lblItemCode)
        Me.panelHeaderItem.Controls.Add(Me.lblItemAmount)
        Me.panelHeaderItem.Location = New System.Drawing.Point(12, 12)
        Me.panelHeaderItem.Name = "panelHeaderItem"
        Me.panelHeaderItem.Size = New System.Drawing.Size(1063, 27)
        Me.panelHeaderItem.TabIndex = 81
        '
        'lblItemSno
        '
        Me.lblItemSno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemSno.Location = New System.Drawing.Point(3, 2)
        Me.lblItemSno.Name = "lblItemSno"
        Me.lblItemSno.Size = New System.Drawing.Size(49, 20)
        Me.lblItemSno.TabIndex = 9
        Me.lblItemSno.Text = "SNo"
        Me.lblItemSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemQty
        '
        Me.lblItemQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQty.Location = New System.Drawing.Point(578, 1)
        Me.lblItemQty.Name = "lblItemQty"
        Me.lblItemQty.Size = New System.Drawing.Size(70, 20)
        Me.lblItemQty.TabIndex = 3
        Me.lblItemQty.Text = "QTY."
        Me.lblItemQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemQty1
        '
        Me.lblItemQty1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemQty1.Location = New System.Drawing.Point(515, 1)
        Me.lblItemQty1.Name = "lblItemQty1"
        Me.lblItemQty1.Size = New System.Drawing.Size(63, 20)
        Me.lblItemQty1.TabIndex = 8
        Me.lblItemQty1.Text = "QTY1"
        Me.lblItemQty1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemRate
        '
        Me.lblItemRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemRate.Location = New System.Drawing.Point(757, 2)
        Me.lblItemRate.Name = "lblItemRate"
        Me.lblItemRate.Size = New System.Drawing.Size(105, 20)
        Me.lblItemRate.TabIndex = 5
        Me.lblItemRate.Text = "RATE"
        Me.lblItemRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemFreeQty
        '
        Me.lblItemFreeQty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemFreeQty.Location = New System.Drawing.Point(648, 1)
        Me.lblItemFreeQty.Name = "lblItemFreeQty"
        Me.lblItemFreeQty.Size = New System.Drawing.Size(90, 20)
        Me.lblItemFreeQty.TabIndex = 4
        Me.lblItemFreeQty.Text = "+ FREE"
        Me.lblItemFreeQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemBatch
        '
        Me.lblItemBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemBatch.Location = New System.Drawing.Point(429, 2)
        Me.lblItemBatch.Name = "lblItemBatch"
        Me.lblItemBatch.Size = New System.Drawing.Size(80, 20)
        Me.lblItemBatch.TabIndex = 2
        Me.lblItemBatch.Text = "BATCH"
        Me.lblItemBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.Location = New System.Drawing.Point(196, 2)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(166, 20)
        Me.lblItemName.TabIndex = 1
        Me.lblItemName.Text = "PRODUCT NAME"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemCode
        '
        Me.lblItemCode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCode.Location = New System.Drawing.Point(90, 2)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(100, 20)
        Me.lblItemCode.TabIndex = 0
        Me.lblItemCode.Text = "CODE"
        Me.lblItemCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemAmount
        '
        Me.lblItemAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemAmount.Location = New System.Drawing.Point(838, 1)
        Me.lblItemAmount.Name = "lblItemAmount"
        Me.lblItemAmount.Size = New System.Drawing.Size(180, 20)
        Me.lblItemAmount.TabIndex = 7
        Me.lblItemAmount.Text = "AMOUNT"
        Me.lblItemAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelLineMargin
        '
        Me.panelLineMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineMargin.Location = New System.Drawing.Point(636, 215)
        Me.panelLineMargin.Name = "panelLineMargin"
        Me.panelLineMargin.Size = New System.Drawing.Size(1, 100)
        Me.panelLineMargin.TabIndex = 117
        '
        'panelLineSerial
        '
        Me.panelLineSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineSerial.Location = New System.Drawing.Point(581, 220)
        Me.panelLineSerial.Name = "panelLineSerial"
        Me.panelLineSerial.Size = New System.Drawing.Size(1, 100)
        Me.panelLineSerial.TabIndex = 116
        '
        'panelLineAmount
        '
        Me.panelLineAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineAmount.Location = New System.Drawing.Point(629, 215)
        Me.panelLineAmount.Name = "panelLineAmount"
        Me.panelLineAmount.Size = New System.Drawing.Size(1, 100)
        Me.panelLineAmount.TabIndex = 114
        '
        'panelLineDis
        '
        Me.panelLineDis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineDis.Location = New System.Drawing.Point(622, 215)
        Me.panelLineDis.Name = "panelLineDis"
        Me.panelLineDis.Size = New System.Drawing.Size(1, 100)
        Me.panelLineDis.TabIndex = 115
        '
        'panelLineRate
        '
        Me.panelLineRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineRate.Location = New System.Drawing.Point(618, 217)
        Me.panelLineRate.Name = "panelLineRate"
        Me.panelLineRate.Size = New System.Drawing.Size(1, 100)
        Me.panelLineRate.TabIndex = 113
        '
        'panelLineQty
        '
        Me.panelLineQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineQty.Location = New System.Drawing.Point(611, 217)
        Me.panelLineQty.Name = "panelLineQty"
        Me.panelLineQty.Size = New System.Drawing.Size(1, 100)
        Me.panelLineQty.TabIndex = 109
        '
        'panelLineQty1
        '
        Me.panelLineQty1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineQty1.Location = New System.Drawing.Point(604, 217)
        Me.panelLineQty1.Name = "panelLineQty1"
        Me.panelLineQty1.Size = New System.Drawing.Size(1, 100)
        Me.panelLineQty1.TabIndex = 112
        '
        'panelLineBatch
        '
        Me.panelLineBatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineBatch.Location = New System.Drawing.Point(597, 217)
        Me.panelLineBatch.Name = "panelLineBatch"
        Me.panelLineBatch.Size = New System.Drawing.Size(1, 100)
        Me.panelLineBatch.TabIndex = 111
        '
        'panelLineCode
        '
        Me.panelLineCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineCode.Location = New System.Drawing.Point(590, 217)
        Me.panelLineCode.Name = "panelLineCode"
        Me.panelLineCode.Size = New System.Drawing.Size(1, 100)
        Me.panelLineCode.TabIndex = 110
        '
        'panelItemDetail
        '
        Me.panelItemDetail.BackColor = System.Drawing.SystemColors.Window
        Me.panelItemDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemDetail.Controls.Add(Me.cmbReturn)
        Me.panelItemDetail.Controls.Add(Me.txtItemBatch)
        Me.panelItemDetail.Controls.Add(Me.txtItemQty1)
        Me.panelItemDetail.Controls.Add(Me.txtItemQty)
        Me.panelItemDetail.Controls.Add(Me.txtItemQtyFree)
        Me.panelItemDetail.Controls.Add(Me.txtItemRate)
        Me.panelItemDetail.Controls.Add(Me.txtItemDis1)
        Me.panelItemDetail.Controls.Add(Me.txtItemAmount)
        Me.panelItemDetail.Controls.Add(Me.txtItemName)
        Me.panelItemDetail.Controls.Add(Me.txtItemCode)
        Me.panelItemDetail.Controls.Add(Me.txtItemDis2)
        Me.panelItemDetail.Controls.Add(Me.DGV)
        Me.panelItemDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelItemDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelItemDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelItemDetail.Location = New System.Drawing.Point(20, 78)
        Me.panelItemDetail.Name = "panelItemDetail"
        Me.panelItemDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelItemDetail.Size = New System.Drawing.Size(1020, 61)
        Me.panelItemDetail.TabIndex = 118
        Me.panelItemDetail.Text = "Frame12"
        '
        'cmbReturn
        '
        Me.cmbReturn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbReturn.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturn.FormattingEnabled = True
        Me.cmbReturn.Location = New System.Drawing.Point(17, 16)
        Me.cmbReturn.Name = "cmbReturn"
        Me.cmbReturn.Size = New System.Drawing.Size(257, 26)
        Me.cmbReturn.TabIndex = 56
        '
        'txtItemBatch
        '
        Me.txtItemBatch.AcceptsReturn = True
        Me.txtItemBatch.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemBatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemBatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemBatch.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemBatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemBatch.Location = New System.Drawing.Point(298, 4)
        Me.txtItemBatch.MaxLength = 0
        Me.txtItemBatch.Name = "txtItemBatch"
        Me.txtItemBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemBatch.Size = New System.Drawing.Size(91, 27)
        Me.txtItemBatch.TabIndex = 2
        Me.txtItemBatch.Text = "Text4"
        Me.txtItemBatch.Visible = False
        '
        'txtItemQty1
        '
        Me.txtItemQty1.AcceptsReturn = True
        Me.txtItemQty1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQty1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQty1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQty1.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQty1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQty1.Location = New System.Drawing.Point(376, 3)
        Me.txtItemQty1.MaxLength = 0
        Me.txtItemQty1.Name = "txtItemQty1"
        Me.txtItemQty1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQty1.Size = New System.Drawing.Size(98, 27)
        Me.txtItemQty1.TabIndex = 3
        Me.txtItemQty1.Text = "Text5"
        Me.txtItemQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQty1.Visible = False
        '
        'txtItemQty
        '
        Me.txtItemQty.AcceptsReturn = True
        Me.txtItemQty.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQty.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQty.Location = New System.Drawing.Point(473, 3)
        Me.txtItemQty.MaxLength = 0
        Me.txtItemQty.Name = "txtItemQty"
        Me.txtItemQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQty.Size = New System.Drawing.Size(98, 27)
        Me.txtItemQty.TabIndex = 4
        Me.txtItemQty.Text = "Text5"
        Me.txtItemQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQty.Visible = False
        '
        'txtItemQtyFree
        '
        Me.txtItemQtyFree.AcceptsReturn = True
        Me.txtItemQtyFree.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemQtyFree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemQtyFree.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemQtyFree.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemQtyFree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemQtyFree.Location = New System.Drawing.Point(576, 3)
        Me.txtItemQtyFree.MaxLength = 0
        Me.txtItemQtyFree.Name = "txtItemQtyFree"
        Me.txtItemQtyFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemQtyFree.Size = New System.Drawing.Size(81, 27)
        Me.txtItemQtyFree.TabIndex = 5
        Me.txtItemQtyFree.Text = "Text6"
        Me.txtItemQtyFree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemQtyFree.Visible = False
        '
        'txtItemRate
        '
        Me.txtItemRate.AcceptsReturn = True
        Me.txtItemRate.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemRate.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemRate.Location = New System.Drawing.Point(663, 3)
        Me.txtItemRate.MaxLength = 0
        Me.txtItemRate.Name = "txtItemRate"
        Me.txtItemRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemRate.Size = New System.Drawing.Size(99, 27)
        Me.txtItemRate.TabIndex = 6
        Me.txtItemRate.Text = "Text7"
        Me.txtItemRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemRate.Visible = False
        '
        'txtItemDis1
        '
        Me.txtItemDis1.AcceptsReturn = True
        Me.txtItemDis1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDis1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemDis1.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDis1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemDis1.Location = New System.Drawing.Point(768, 3)
        Me.txtItemDis1.MaxLength = 0
        Me.txtItemDis1.Name = "txtItemDis1"
        Me.txtItemDis1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemDis1.Size = New System.Drawing.Size(65, 27)
        Me.txtItemDis1.TabIndex = 7
        Me.txtItemDis1.Text = "Text8"
        Me.txtItemDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemDis1.Visible = False
        '
        'txtItemAmount
        '
        Me.txtItemAmount.AcceptsReturn = True
        Me.txtItemAmount.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemAmount.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemAmount.Location = New System.Drawing.Point(913, 3)
        Me.txtItemAmount.MaxLength = 0
        Me.txtItemAmount.Name = "txtItemAmount"
        Me.txtItemAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemAmount.Size = New System.Drawing.Size(104, 27)
        Me.txtItemAmount.TabIndex = 9
        Me.txtItemAmount.Text = "Text9"
        Me.txtItemAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemAmount.Visible = False
        '
        'txtItemName
        '
        Me.txtItemName.AcceptsReturn = True
        Me.txtItemName.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemName.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemName.Location = New System.Drawing.Point(111, 3)
        Me.txtItemName.MaxLength = 0
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemName.Size = New System.Drawing.Size(193, 27)
        Me.txtItemName.TabIndex = 1
        Me.txtItemName.Text = "Text10"
        Me.txtItemName.Visible = False
        '
        'txtItemCode
        '
        Me.txtItemCode.AcceptsReturn = True
        Me.txtItemCode.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemCode.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemCode.Location = New System.Drawing.Point(1, 3)
        Me.txtItemCode.MaxLength = 0
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemCode.Size = New System.Drawing.Size(105, 27)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "Text18"
        Me.txtItemCode.Visible = False
        '
        'txtItemDis2
        '
        Me.txtItemDis2.AcceptsReturn = True
        Me.txtItemDis2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtItemDis2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDis2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemDis2.Font = New System.Drawing.Font("Courier New", 17.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDis2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItemDis2.Location = New System.Drawing.Point(839, 3)
        Me.txtItemDis2.MaxLength = 0
        Me.txtItemDis2.Name = "txtItemDis2"
        Me.txtItemDis2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemDis2.Size = New System.Drawing.Size(78, 27)
        Me.txtItemDis2.TabIndex = 8
        Me.txtItemDis2.Text = "Text24"
        Me.txtItemDis2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemDis2.Visible = False
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(0, 40)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(1004, 49)
        Me.DGV.TabIndex = 55
        '
        'panelItemTaxDetail
        '
        Me.panelItemTaxDetail.BackColor = System.Drawing.Color.MistyRose
        Me.panelItemTaxDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailLBT)
        Me.panelItemTaxDetail.Controls.Add(Me.lblLbtHead)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailTaxInEx)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark8)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark4)
        Me.panelItemTaxDetail.Controls.Add(Me.Label78)
        Me.panelItemTaxDetail.Controls.Add(Me.Label33)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark7)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark3)
        Me.panelItemTaxDetail.Controls.Add(Me.Label77)
        Me.panelItemTaxDetail.Controls.Add(Me.Label31)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark6)
        Me.panelItemTaxDetail.Controls.Add(Me.Label76)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark2)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark5)
        Me.panelItemTaxDetail.Controls.Add(Me.Label25)
        Me.panelItemTaxDetail.Controls.Add(Me.Label74)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailRemark1)
        Me.panelItemTaxDetail.Controls.Add(Me.Label24)
        Me.panelItemTaxDetail.Controls.Add(Me.Label23)
        Me.panelItemTaxDetail.Controls.Add(Me.Label20)
        Me.panelItemTaxDetail.Controls.Add(Me.Label19)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailClaimQty)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailClaimAmt)
        Me.panelItemTaxDetail.Controls.Add(Me.txtExtraOnUnit)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailTaxType)
        Me.panelItemTaxDetail.Controls.Add(Me.Label18)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailClaimP)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailMrp)
        Me.panelItemTaxDetail.Controls.Add(Me.txtExtraCharge)
        Me.panelItemTaxDetail.Controls.Add(Me.txtItemDetailTax)
        Me.panelItemTaxDetail.Controls.Add(Me.Label6)
        Me.panelItemTaxDetail.Controls.Add(Me.Label67)
        Me.panelItemTaxDetail.Controls.Add(Me.Label7)
        Me.panelItemTaxDetail.Controls.Add(Me.Label14)
        Me.panelItemTaxDetail.Controls.Add(Me.Label17)
        Me.panelItemTaxDetail.Location = New System.Drawing.Point(834, 277)
        Me.panelItemTaxDetail.Name = "panelItemTaxDetail"
        Me.panelItemTaxDetail.Size = New System.Drawing.Size(538, 392)
        Me.panelItemTaxDetail.TabIndex = 119
        Me.panelItemTaxDetail.Visible = False
        '
        'txtItemDetailLBT
        '
        Me.txtItemDetailLBT.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailLBT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailLBT.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailLBT.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailLBT.Location = New System.Drawing.Point(363, 61)
        Me.txtItemDetailLBT.Name = "txtItemDetailLBT"
        Me.txtItemDetailLBT.Size = New System.Drawing.Size(86, 22)
        Me.txtItemDetailLBT.TabIndex = 4
        Me.txtItemDetailLBT.Text = "0.00"
        Me.txtItemDetailLBT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLbtHead
        '
        Me.lblLbtHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLbtHead.Location = New System.Drawing.Point(238, 62)
        Me.lblLbtHead.Name = "lblLbtHead"
        Me.lblLbtHead.Size = New System.Drawing.Size(121, 20)
        Me.lblLbtHead.TabIndex = 23
        Me.lblLbtHead.Text = "L.B.T. % :"
        Me.lblLbtHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailTaxInEx
        '
        Me.txtItemDetailTaxInEx.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailTaxInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailTaxInEx.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailTaxInEx.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailTaxInEx.Location = New System.Drawing.Point(406, 32)
        Me.txtItemDetailTaxInEx.Name = "txtItemDetailTaxInEx"
        Me.txtItemDetailTaxInEx.ReadOnly = True
        Me.txtItemDetailTaxInEx.Size = New System.Drawing.Size(42, 22)
        Me.txtItemDetailTaxInEx.TabIndex = 2
        Me.txtItemDetailTaxInEx.Text = "IS"
        Me.txtItemDetailTaxInEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtItemDetailRemark8
        '
        Me.txtItemDetailRemark8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark8.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark8.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark8.Location = New System.Drawing.Point(109, 363)
        Me.txtItemDetailRemark8.Name = "txtItemDetailRemark8"
        Me.txtItemDetailRemark8.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark8.TabIndex = 17
        '
        'txtItemDetailRemark4
        '
        Me.txtItemDetailRemark4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark4.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark4.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark4.Location = New System.Drawing.Point(109, 247)
        Me.txtItemDetailRemark4.Name = "txtItemDetailRemark4"
        Me.txtItemDetailRemark4.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark4.TabIndex = 13
        '
        'Label78
        '
        Me.Label78.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label78.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(10, 364)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(98, 20)
        Me.Label78.TabIndex = 20
        Me.Label78.Text = "Rem. 8 :"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(10, 248)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(98, 20)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "Rem. 4 :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark7
        '
        Me.txtItemDetailRemark7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark7.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark7.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark7.Location = New System.Drawing.Point(109, 334)
        Me.txtItemDetailRemark7.Name = "txtItemDetailRemark7"
        Me.txtItemDetailRemark7.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark7.TabIndex = 16
        '
        'txtItemDetailRemark3
        '
        Me.txtItemDetailRemark3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark3.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark3.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark3.Location = New System.Drawing.Point(109, 218)
        Me.txtItemDetailRemark3.Name = "txtItemDetailRemark3"
        Me.txtItemDetailRemark3.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark3.TabIndex = 12
        '
        'Label77
        '
        Me.Label77.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label77.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(10, 335)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(98, 20)
        Me.Label77.TabIndex = 18
        Me.Label77.Text = "Rem. 7 :"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(10, 219)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 20)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Rem. 3 :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark6
        '
        Me.txtItemDetailRemark6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark6.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark6.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark6.Location = New System.Drawing.Point(109, 305)
        Me.txtItemDetailRemark6.Name = "txtItemDetailRemark6"
        Me.txtItemDetailRemark6.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark6.TabIndex = 15
        '
        'Label76
        '
        Me.Label76.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label76.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(10, 306)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(98, 20)
        Me.Label76.TabIndex = 16
        Me.Label76.Text = "Rem. 6 :"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark2
        '
        Me.txtItemDetailRemark2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark2.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark2.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark2.Location = New System.Drawing.Point(109, 189)
        Me.txtItemDetailRemark2.Name = "txtItemDetailRemark2"
        Me.txtItemDetailRemark2.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark2.TabIndex = 11
        '
        'txtItemDetailRemark5
        '
        Me.txtItemDetailRemark5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark5.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark5.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark5.Location = New System.Drawing.Point(109, 276)
        Me.txtItemDetailRemark5.Name = "txtItemDetailRemark5"
        Me.txtItemDetailRemark5.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark5.TabIndex = 14
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(10, 190)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(98, 20)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Rem. 2 :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label74
        '
        Me.Label74.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label74.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(10, 277)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(98, 20)
        Me.Label74.TabIndex = 14
        Me.Label74.Text = "Rem. 5 :"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailRemark1
        '
        Me.txtItemDetailRemark1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtItemDetailRemark1.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailRemark1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailRemark1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailRemark1.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailRemark1.Location = New System.Drawing.Point(109, 160)
        Me.txtItemDetailRemark1.Name = "txtItemDetailRemark1"
        Me.txtItemDetailRemark1.Size = New System.Drawing.Size(409, 22)
        Me.txtItemDetailRemark1.TabIndex = 10
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(10, 161)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(98, 20)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Rem. 1 :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(464, 91)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(43, 20)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Qty"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(317, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 20)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Rs."
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(191, 91)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 20)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "%"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailClaimQty
        '
        Me.txtItemDetailClaimQty.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailClaimQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailClaimQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailClaimQty.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailClaimQty.Location = New System.Drawing.Point(373, 90)
        Me.txtItemDetailClaimQty.Name = "txtItemDetailClaimQty"
        Me.txtItemDetailClaimQty.Size = New System.Drawing.Size(82, 22)
        Me.txtItemDetailClaimQty.TabIndex = 7
        Me.txtItemDetailClaimQty.Text = "0"
        Me.txtItemDetailClaimQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailClaimAmt
        '
        Me.txtItemDetailClaimAmt.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailClaimAmt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailClaimAmt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailClaimAmt.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailClaimAmt.Location = New System.Drawing.Point(215, 90)
        Me.txtItemDetailClaimAmt.Name = "txtItemDetailClaimAmt"
        Me.txtItemDetailClaimAmt.Size = New System.Drawing.Size(96, 22)
        Me.txtItemDetailClaimAmt.TabIndex = 6
        Me.txtItemDetailClaimAmt.Text = "0.00"
        Me.txtItemDetailClaimAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExtraOnUnit
        '
        Me.txtExtraOnUnit.BackColor = System.Drawing.Color.SeaShell
        Me.txtExtraOnUnit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExtraOnUnit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtraOnUnit.ForeColor = System.Drawing.Color.Navy
        Me.txtExtraOnUnit.Location = New System.Drawing.Point(239, 119)
        Me.txtExtraOnUnit.Name = "txtExtraOnUnit"
        Me.txtExtraOnUnit.ReadOnly = True
        Me.txtExtraOnUnit.Size = New System.Drawing.Size(90, 22)
        Me.txtExtraOnUnit.TabIndex = 9
        Me.txtExtraOnUnit.Text = "PerUnit"
        '
        'txtItemDetailTaxType
        '
        Me.txtItemDetailTaxType.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailTaxType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailTaxType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailTaxType.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailTaxType.Location = New System.Drawing.Point(363, 32)
        Me.txtItemDetailTaxType.Name = "txtItemDetailTaxType"
        Me.txtItemDetailTaxType.ReadOnly = True
        Me.txtItemDetailTaxType.Size = New System.Drawing.Size(26, 22)
        Me.txtItemDetailTaxType.TabIndex = 1
        Me.txtItemDetailTaxType.Text = "T"
        Me.txtItemDetailTaxType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(10, 91)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(98, 20)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Claim  :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemDetailClaimP
        '
        Me.txtItemDetailClaimP.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailClaimP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailClaimP.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailClaimP.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailClaimP.Location = New System.Drawing.Point(109, 90)
        Me.txtItemDetailClaimP.Name = "txtItemDetailClaimP"
        Me.txtItemDetailClaimP.Size = New System.Drawing.Size(82, 22)
        Me.txtItemDetailClaimP.TabIndex = 5
        Me.txtItemDetailClaimP.Text = "0"
        Me.txtItemDetailClaimP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailMrp
        '
        Me.txtItemDetailMrp.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailMrp.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailMrp.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailMrp.Location = New System.Drawing.Point(109, 61)
        Me.txtItemDetailMrp.Name = "txtItemDetailMrp"
        Me.txtItemDetailMrp.Size = New System.Drawing.Size(112, 22)
        Me.txtItemDetailMrp.TabIndex = 3
        Me.txtItemDetailMrp.Text = "0.00"
        Me.txtItemDetailMrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExtraCharge
        '
        Me.txtExtraCharge.BackColor = System.Drawing.Color.SeaShell
        Me.txtExtraCharge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExtraCharge.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtraCharge.ForeColor = System.Drawing.Color.Navy
        Me.txtExtraCharge.Location = New System.Drawing.Point(109, 119)
        Me.txtExtraCharge.Name = "txtExtraCharge"
        Me.txtExtraCharge.Size = New System.Drawing.Size(112, 22)
        Me.txtExtraCharge.TabIndex = 8
        Me.txtExtraCharge.Text = "0.00"
        Me.txtExtraCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItemDetailTax
        '
        Me.txtItemDetailTax.BackColor = System.Drawing.Color.SeaShell
        Me.txtItemDetailTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemDetailTax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDetailTax.ForeColor = System.Drawing.Color.Navy
        Me.txtItemDetailTax.Location = New System.Drawing.Point(109, 32)
        Me.txtItemDetailTax.Name = "txtItemDetailTax"
        Me.txtItemDetailTax.Size = New System.Drawing.Size(112, 22)
        Me.txtItemDetailTax.TabIndex = 0
        Me.txtItemDetailTax.Text = "0.00"
        Me.txtItemDetailTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(237, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Tax Type :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(10, 120)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(98, 20)
        Me.Label67.TabIndex = 1
        Me.Label67.Text = "Extra  :"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "M.R.P. :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 20)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Tax %  :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Navy
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(537, 24)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "ITEM OTHER DETAIL"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TempChallanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1219, 534)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelItemTaxDetail)
        Me.Controls.Add(Me.panelLineMargin)
        Me.Controls.Add(Me.panelLineSerial)
        Me.Controls.Add(Me.panelLineAmount)
        Me.Controls.Add(Me.panelLineDis)
        Me.Controls.Add(Me.panelLineRate)
        Me.Controls.Add(Me.panelLineQty)
        Me.Controls.Add(Me.panelLineQty1)
        Me.Controls.Add(Me.panelLineBatch)
        Me.Controls.Add(Me.panelLineCode)
        Me.Controls.Add(Me.panelHeaderItem)
        Me.Controls.Add(Me.panelItemDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TempChallanForm"
        Me.panelHeaderItem.ResumeLayout(False)
        Me.panelItemDetail.ResumeLayout(False)
        Me.panelItemDetail.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelItemTaxDetail.ResumeLayout(False)
        Me.panelItemTaxDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeaderItem As Panel
    Friend WithEvents lblItemSno As Label
    Friend WithEvents lblItemQty As Label
    Friend WithEvents lblItemQty1 As Label
    Friend WithEvents lblItemRate As Label
    Friend WithEvents lblItemFreeQty As Label
    Friend WithEvents lblItemBatch As Label
    Friend WithEvents lblItemName As Label
    Friend WithEvents lblItemCode As Label
    Friend WithEvents lblItemAmount As Label
    Friend WithEvents panelLineMargin As Panel
    Friend WithEvents panelLineSerial As Panel
    Friend WithEvents panelLineAmount As Panel
    Friend WithEvents panelLineDis As Panel
    Friend WithEvents panelLineRate As Panel
    Friend WithEvents panelLineQty As Panel
    Friend WithEvents panelLineQty1 As Panel
    Friend WithEvents panelLineBatch As Panel
    Friend WithEvents panelLineCode As Panel
    Public WithEvents panelItemDetail As Panel
    Friend WithEvents cmbReturn As ComboBox
    Public WithEvents txtItemBatch As TextBox
    Public WithEvents txtItemQty1 As TextBox
    Public WithEvents txtItemQty As TextBox
    Public WithEvents txtItemQtyFree As TextBox
    Public WithEvents txtItemRate As TextBox
    Public WithEvents txtItemDis1 As TextBox
    Public WithEvents txtItemAmount As TextBox
    Public WithEvents txtItemName As TextBox
    Public WithEvents txtItemCode As TextBox
    Public WithEvents txtItemDis2 As TextBox
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelItemTaxDetail As Panel
    Friend WithEvents txtItemDetailLBT As TextBox
    Friend WithEvents lblLbtHead As Label
    Friend WithEvents txtItemDetailTaxInEx As TextBox
    Friend WithEvents txtItemDetailRemark8 As TextBox
    Friend WithEvents txtItemDetailRemark4 As TextBox
    Friend WithEvents Label78 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents txtItemDetailRemark7 As TextBox
    Friend WithEvents txtItemDetailRemark3 As TextBox
    Friend WithEvents Label77 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents txtItemDetailRemark6 As TextBox
    Friend WithEvents Label76 As Label
    Friend WithEvents txtItemDetailRemark2 As TextBox
    Friend WithEvents txtItemDetailRemark5 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label74 As Label
    Friend WithEvents txtItemDetailRemark1 As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtItemDetailClaimQty As TextBox
    Friend WithEvents txtItemDetailClaimAmt As TextBox
    Friend WithEvents txtExtraOnUnit As TextBox
    Friend WithEvents txtItemDetailTaxType As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtItemDetailClaimP As TextBox
    Friend WithEvents txtItemDetailMrp As TextBox
    Friend WithEvents txtExtraCharge As TextBox
    Friend WithEvents txtItemDetailTax As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label67 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label17 As Label
End Class
