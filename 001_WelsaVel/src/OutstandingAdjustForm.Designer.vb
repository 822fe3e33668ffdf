<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutstandingAdjustForm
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
        Me.txtInvType = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtAdjType = New System.Windows.Forms.TextBox()
        Me.txtDays = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.lblPending = New System.Windows.Forms.Label()
        Me.txtInvAMt = New System.Windows.Forms.TextBox()
        Me.lblAdjusted = New System.Windows.Forms.Label()
        Me.panelAdjAmt = New System.Windows.Forms.Panel()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.panelDays = New System.Windows.Forms.Panel()
        Me.panelInvAmt = New System.Windows.Forms.Panel()
        Me.lblHedAmount = New System.Windows.Forms.Label()
        Me.lblHedAdjusted = New System.Windows.Forms.Label()
        Me.panelDate = New System.Windows.Forms.Panel()
        Me.lblHedPending = New System.Windows.Forms.Label()
        Me.txtAdjAmount = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelBalance = New System.Windows.Forms.Panel()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblHedCountry = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblAdjustAmount = New System.Windows.Forms.Label()
        Me.lblHedAdd1 = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblDueDate = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblInvoiceAmount = New System.Windows.Forms.Label()
        Me.lblInvoiceDate = New System.Windows.Forms.Label()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.lblHedState = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblInvoiceNoDispl = New System.Windows.Forms.Label()
        Me.lblHedStatus = New System.Windows.Forms.Label()
        Me.lblHedAdd2 = New System.Windows.Forms.Label()
        Me.panelRemark = New System.Windows.Forms.Panel()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDGV.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtInvType
        '
        Me.txtInvType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvType.ForeColor = System.Drawing.Color.Blue
        Me.txtInvType.Location = New System.Drawing.Point(382, 2)
        Me.txtInvType.Name = "txtInvType"
        Me.txtInvType.ReadOnly = True
        Me.txtInvType.Size = New System.Drawing.Size(32, 27)
        Me.txtInvType.TabIndex = 10
        Me.txtInvType.Text = "Dr"
        Me.txtInvType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(948, 28)
        Me.lblTitle.TabIndex = 12
        Me.lblTitle.Text = "PENDINGS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAdjType
        '
        Me.txtAdjType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdjType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjType.ForeColor = System.Drawing.Color.Blue
        Me.txtAdjType.Location = New System.Drawing.Point(635, 2)
        Me.txtAdjType.Name = "txtAdjType"
        Me.txtAdjType.ReadOnly = True
        Me.txtAdjType.Size = New System.Drawing.Size(32, 27)
        Me.txtAdjType.TabIndex = 9
        Me.txtAdjType.Text = "Dr"
        Me.txtAdjType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDays
        '
        Me.txtDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays.ForeColor = System.Drawing.Color.Blue
        Me.txtDays.Location = New System.Drawing.Point(414, 2)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(89, 27)
        Me.txtDays.TabIndex = 8
        Me.txtDays.Text = "01-04-14"
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblAmount.Location = New System.Drawing.Point(727, 2)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(214, 24)
        Me.lblAmount.TabIndex = 76
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDate
        '
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.Location = New System.Drawing.Point(154, 2)
        Me.txtDate.Mask = "00-00-00"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(101, 27)
        Me.txtDate.TabIndex = 7
        Me.txtDate.Text = "010114"
        '
        'lblPending
        '
        Me.lblPending.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPending.ForeColor = System.Drawing.Color.Blue
        Me.lblPending.Location = New System.Drawing.Point(727, 54)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.Size = New System.Drawing.Size(214, 24)
        Me.lblPending.TabIndex = 73
        Me.lblPending.Text = "0.00"
        Me.lblPending.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInvAMt
        '
        Me.txtInvAMt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvAMt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvAMt.ForeColor = System.Drawing.Color.Blue
        Me.txtInvAMt.Location = New System.Drawing.Point(249, 2)
        Me.txtInvAMt.Name = "txtInvAMt"
        Me.txtInvAMt.Size = New System.Drawing.Size(130, 27)
        Me.txtInvAMt.TabIndex = 6
        Me.txtInvAMt.Text = "0.00"
        Me.txtInvAMt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAdjusted
        '
        Me.lblAdjusted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjusted.ForeColor = System.Drawing.Color.Blue
        Me.lblAdjusted.Location = New System.Drawing.Point(727, 27)
        Me.lblAdjusted.Name = "lblAdjusted"
        Me.lblAdjusted.Size = New System.Drawing.Size(214, 24)
        Me.lblAdjusted.TabIndex = 72
        Me.lblAdjusted.Text = "0.00"
        Me.lblAdjusted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelAdjAmt
        '
        Me.panelAdjAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelAdjAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAdjAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAdjAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAdjAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAdjAmt.Location = New System.Drawing.Point(505, 76)
        Me.panelAdjAmt.Name = "panelAdjAmt"
        Me.panelAdjAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAdjAmt.Size = New System.Drawing.Size(1, 313)
        Me.panelAdjAmt.TabIndex = 20
        Me.panelAdjAmt.Text = "Frame10"
        '
        'txtInvNo
        '
        Me.txtInvNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvNo.ForeColor = System.Drawing.Color.Blue
        Me.txtInvNo.Location = New System.Drawing.Point(6, 2)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(148, 27)
        Me.txtInvNo.TabIndex = 5
        Me.txtInvNo.Text = "001"
        '
        'panelDays
        '
        Me.panelDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDays.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDays.Location = New System.Drawing.Point(410, 76)
        Me.panelDays.Name = "panelDays"
        Me.panelDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDays.Size = New System.Drawing.Size(1, 313)
        Me.panelDays.TabIndex = 19
        Me.panelDays.Text = "Frame10"
        '
        'panelInvAmt
        '
        Me.panelInvAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelInvAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInvAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelInvAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelInvAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelInvAmt.Location = New System.Drawing.Point(250, 76)
        Me.panelInvAmt.Name = "panelInvAmt"
        Me.panelInvAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelInvAmt.Size = New System.Drawing.Size(1, 313)
        Me.panelInvAmt.TabIndex = 18
        Me.panelInvAmt.Text = "Frame10"
        '
        'lblHedAmount
        '
        Me.lblHedAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAmount.Location = New System.Drawing.Point(606, 0)
        Me.lblHedAmount.Name = "lblHedAmount"
        Me.lblHedAmount.Size = New System.Drawing.Size(120, 24)
        Me.lblHedAmount.TabIndex = 63
        Me.lblHedAmount.Text = "Amount   :"
        Me.lblHedAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdjusted
        '
        Me.lblHedAdjusted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedAdjusted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdjusted.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdjusted.Location = New System.Drawing.Point(606, 27)
        Me.lblHedAdjusted.Name = "lblHedAdjusted"
        Me.lblHedAdjusted.Size = New System.Drawing.Size(120, 26)
        Me.lblHedAdjusted.TabIndex = 64
        Me.lblHedAdjusted.Text = "Adjusted :"
        Me.lblHedAdjusted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDate
        '
        Me.panelDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelDate.Location = New System.Drawing.Point(153, 76)
        Me.panelDate.Name = "panelDate"
        Me.panelDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelDate.Size = New System.Drawing.Size(1, 313)
        Me.panelDate.TabIndex = 17
        Me.panelDate.Text = "Frame10"
        '
        'lblHedPending
        '
        Me.lblHedPending.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHedPending.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedPending.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedPending.Location = New System.Drawing.Point(606, 54)
        Me.lblHedPending.Name = "lblHedPending"
        Me.lblHedPending.Size = New System.Drawing.Size(120, 26)
        Me.lblHedPending.TabIndex = 69
        Me.lblHedPending.Text = "Pending  :"
        Me.lblHedPending.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAdjAmount
        '
        Me.txtAdjAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdjAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAdjAmount.Location = New System.Drawing.Point(503, 2)
        Me.txtAdjAmount.Name = "txtAdjAmount"
        Me.txtAdjAmount.Size = New System.Drawing.Size(132, 27)
        Me.txtAdjAmount.TabIndex = 4
        Me.txtAdjAmount.Text = "0.00"
        Me.txtAdjAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 26)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(240, 50)
        Me.DGV.TabIndex = 0
        '
        'panelBalance
        '
        Me.panelBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBalance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBalance.Location = New System.Drawing.Point(773, 76)
        Me.panelBalance.Name = "panelBalance"
        Me.panelBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBalance.Size = New System.Drawing.Size(1, 313)
        Me.panelBalance.TabIndex = 16
        Me.panelBalance.Text = "Frame10"
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Blue
        Me.lblPhone.Location = New System.Drawing.Point(153, 119)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(447, 24)
        Me.lblPhone.TabIndex = 59
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(664, 3)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(118, 27)
        Me.txtRemark.TabIndex = 11
        Me.txtRemark.Text = "Remark"
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.ForeColor = System.Drawing.Color.Blue
        Me.lblContact.Location = New System.Drawing.Point(153, 92)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(447, 24)
        Me.lblContact.TabIndex = 58
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedCountry
        '
        Me.lblHedCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedCountry.Location = New System.Drawing.Point(9, 119)
        Me.lblHedCountry.Name = "lblHedCountry"
        Me.lblHedCountry.Size = New System.Drawing.Size(142, 24)
        Me.lblHedCountry.TabIndex = 68
        Me.lblHedCountry.Text = "Phone      :"
        Me.lblHedCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(153, 65)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(447, 24)
        Me.lblAdd.TabIndex = 57
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtRemark)
        Me.panelDGV.Controls.Add(Me.txtInvType)
        Me.panelDGV.Controls.Add(Me.txtAdjType)
        Me.panelDGV.Controls.Add(Me.txtDays)
        Me.panelDGV.Controls.Add(Me.txtDate)
        Me.panelDGV.Controls.Add(Me.txtInvAMt)
        Me.panelDGV.Controls.Add(Me.txtInvNo)
        Me.panelDGV.Controls.Add(Me.txtAdjAmount)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(4, 108)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(949, 92)
        Me.panelDGV.TabIndex = 15
        '
        'lblRemark
        '
        Me.lblRemark.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemark.Location = New System.Drawing.Point(664, 4)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(107, 18)
        Me.lblRemark.TabIndex = 6
        Me.lblRemark.Text = "REMARK"
        Me.lblRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdjustAmount
        '
        Me.lblAdjustAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAdjustAmount.Location = New System.Drawing.Point(499, 4)
        Me.lblAdjustAmount.Name = "lblAdjustAmount"
        Me.lblAdjustAmount.Size = New System.Drawing.Size(165, 18)
        Me.lblAdjustAmount.TabIndex = 5
        Me.lblAdjustAmount.Text = "ADJUST AMOUNT"
        Me.lblAdjustAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedAdd1
        '
        Me.lblHedAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd1.Location = New System.Drawing.Point(9, 38)
        Me.lblHedAdd1.Name = "lblHedAdd1"
        Me.lblHedAdd1.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd1.TabIndex = 61
        Me.lblHedAdd1.Text = "Party Name :"
        Me.lblHedAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBalance
        '
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBalance.Location = New System.Drawing.Point(771, 4)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(163, 18)
        Me.lblBalance.TabIndex = 4
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDueDate
        '
        Me.lblDueDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDueDate.Location = New System.Drawing.Point(398, 4)
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.Size = New System.Drawing.Size(101, 18)
        Me.lblDueDate.TabIndex = 3
        Me.lblDueDate.Text = "DUE DATE"
        Me.lblDueDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblRemark)
        Me.panelHeader.Controls.Add(Me.lblAdjustAmount)
        Me.panelHeader.Controls.Add(Me.lblBalance)
        Me.panelHeader.Controls.Add(Me.lblDueDate)
        Me.panelHeader.Controls.Add(Me.lblInvoiceAmount)
        Me.panelHeader.Controls.Add(Me.lblInvoiceDate)
        Me.panelHeader.Controls.Add(Me.lblInvoiceNo)
        Me.panelHeader.Location = New System.Drawing.Point(4, 40)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(953, 29)
        Me.panelHeader.TabIndex = 13
        '
        'lblInvoiceAmount
        '
        Me.lblInvoiceAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblInvoiceAmount.Location = New System.Drawing.Point(236, 4)
        Me.lblInvoiceAmount.Name = "lblInvoiceAmount"
        Me.lblInvoiceAmount.Size = New System.Drawing.Size(162, 18)
        Me.lblInvoiceAmount.TabIndex = 2
        Me.lblInvoiceAmount.Text = "INVOICE AMOUNT"
        Me.lblInvoiceAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblInvoiceDate.Location = New System.Drawing.Point(135, 4)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Size = New System.Drawing.Size(101, 18)
        Me.lblInvoiceDate.TabIndex = 1
        Me.lblInvoiceDate.Text = "DATE"
        Me.lblInvoiceDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblInvoiceNo.Location = New System.Drawing.Point(6, 4)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(129, 18)
        Me.lblInvoiceNo.TabIndex = 0
        Me.lblInvoiceNo.Text = "INVOICE NO."
        Me.lblInvoiceNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedState
        '
        Me.lblHedState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedState.Location = New System.Drawing.Point(9, 92)
        Me.lblHedState.Name = "lblHedState"
        Me.lblHedState.Size = New System.Drawing.Size(142, 24)
        Me.lblHedState.TabIndex = 67
        Me.lblHedState.Text = "Contact    :"
        Me.lblHedState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPartyName
        '
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyName.Location = New System.Drawing.Point(153, 38)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(447, 24)
        Me.lblPartyName.TabIndex = 56
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblAmount)
        Me.panelFooter.Controls.Add(Me.lblPending)
        Me.panelFooter.Controls.Add(Me.lblAdjusted)
        Me.panelFooter.Controls.Add(Me.lblHedPending)
        Me.panelFooter.Controls.Add(Me.lblHedAdjusted)
        Me.panelFooter.Controls.Add(Me.lblHedAmount)
        Me.panelFooter.Controls.Add(Me.lblPhone)
        Me.panelFooter.Controls.Add(Me.lblContact)
        Me.panelFooter.Controls.Add(Me.lblHedCountry)
        Me.panelFooter.Controls.Add(Me.lblAdd)
        Me.panelFooter.Controls.Add(Me.lblHedState)
        Me.panelFooter.Controls.Add(Me.lblInvoiceNoDispl)
        Me.panelFooter.Controls.Add(Me.lblPartyName)
        Me.panelFooter.Controls.Add(Me.lblHedStatus)
        Me.panelFooter.Controls.Add(Me.lblHedAdd2)
        Me.panelFooter.Controls.Add(Me.lblHedAdd1)
        Me.panelFooter.Location = New System.Drawing.Point(5, 323)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(949, 150)
        Me.panelFooter.TabIndex = 14
        '
        'lblInvoiceNoDispl
        '
        Me.lblInvoiceNoDispl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceNoDispl.ForeColor = System.Drawing.Color.Blue
        Me.lblInvoiceNoDispl.Location = New System.Drawing.Point(17, 6)
        Me.lblInvoiceNoDispl.Name = "lblInvoiceNoDispl"
        Me.lblInvoiceNoDispl.Size = New System.Drawing.Size(575, 24)
        Me.lblInvoiceNoDispl.TabIndex = 56
        Me.lblInvoiceNoDispl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedStatus
        '
        Me.lblHedStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedStatus.Location = New System.Drawing.Point(486, 116)
        Me.lblHedStatus.Name = "lblHedStatus"
        Me.lblHedStatus.Size = New System.Drawing.Size(120, 26)
        Me.lblHedStatus.TabIndex = 66
        Me.lblHedStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd2
        '
        Me.lblHedAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd2.Location = New System.Drawing.Point(9, 65)
        Me.lblHedAdd2.Name = "lblHedAdd2"
        Me.lblHedAdd2.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd2.TabIndex = 62
        Me.lblHedAdd2.Text = "Address    :"
        Me.lblHedAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRemark
        '
        Me.panelRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRemark.Location = New System.Drawing.Point(665, 76)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRemark.Size = New System.Drawing.Size(1, 313)
        Me.panelRemark.TabIndex = 21
        Me.panelRemark.Text = "Frame10"
        '
        'OutstandingAdjustForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(948, 487)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelAdjAmt)
        Me.Controls.Add(Me.panelDays)
        Me.Controls.Add(Me.panelInvAmt)
        Me.Controls.Add(Me.panelDate)
        Me.Controls.Add(Me.panelBalance)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelRemark)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OutstandingAdjustForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtInvType As TextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents txtAdjType As TextBox
    Friend WithEvents txtDays As TextBox
    Friend WithEvents lblAmount As Label
    Friend WithEvents txtDate As MaskedTextBox
    Friend WithEvents lblPending As Label
    Friend WithEvents txtInvAMt As TextBox
    Friend WithEvents lblAdjusted As Label
    Public WithEvents panelAdjAmt As Panel
    Friend WithEvents txtInvNo As TextBox
    Public WithEvents panelDays As Panel
    Public WithEvents panelInvAmt As Panel
    Friend WithEvents lblHedAmount As Label
    Friend WithEvents lblHedAdjusted As Label
    Public WithEvents panelDate As Panel
    Friend WithEvents lblHedPending As Label
    Friend WithEvents txtAdjAmount As TextBox
    Friend WithEvents DGV As DataGridView
    Public WithEvents panelBalance As Panel
    Friend WithEvents lblPhone As Label
    Friend WithEvents txtRemark As TextBox
    Friend WithEvents lblContact As Label
    Friend WithEvents lblHedCountry As Label
    Friend WithEvents lblAdd As Label
    Friend WithEvents panelDGV As Panel
    Friend WithEvents lblRemark As Label
    Friend WithEvents lblAdjustAmount As Label
    Friend WithEvents lblHedAdd1 As Label
    Friend WithEvents lblBalance As Label
    Friend WithEvents lblDueDate As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblInvoiceAmount As Label
    Friend WithEvents lblInvoiceDate As Label
    Friend WithEvents lblInvoiceNo As Label
    Friend WithEvents lblHedState As Label
    Friend WithEvents lblPartyName As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents lblHedStatus As Label
    Friend WithEvents lblHedAdd2 As Label
    Public WithEvents panelRemark As Panel
    Friend WithEvents lblInvoiceNoDispl As Label
End Class
