<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PendingChallanBillForm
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
        Me.panelExit = New System.Windows.Forms.Panel()
        Me.btnExitWOsaveYES = New System.Windows.Forms.Button()
        Me.btnExitWOsaveNO = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelItem = New System.Windows.Forms.Panel()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.DGV_ITEM = New System.Windows.Forms.DataGridView()
        Me.panelBILL = New System.Windows.Forms.Panel()
        Me.lblBill = New System.Windows.Forms.Label()
        Me.DGV_BILL = New System.Windows.Forms.DataGridView()
        Me.panelChallan = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGV_CHALLAN = New System.Windows.Forms.DataGridView()
        Me.lblKot = New System.Windows.Forms.Label()
        Me.lblBillAmount = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.panelExit.SuspendLayout()
        Me.panelItem.SuspendLayout()
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBILL.SuspendLayout()
        CType(Me.DGV_BILL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelChallan.SuspendLayout()
        CType(Me.DGV_CHALLAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.Transparent
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelExit)
        Me.panelMain.Controls.Add(Me.panelShadow)
        Me.panelMain.Controls.Add(Me.panelItem)
        Me.panelMain.Controls.Add(Me.panelBILL)
        Me.panelMain.Controls.Add(Me.panelChallan)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(854, 379)
        Me.panelMain.TabIndex = 85
        '
        'panelExit
        '
        Me.panelExit.BackColor = System.Drawing.Color.Red
        Me.panelExit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExit.Controls.Add(Me.btnExitWOsaveYES)
        Me.panelExit.Controls.Add(Me.btnExitWOsaveNO)
        Me.panelExit.Controls.Add(Me.Label16)
        Me.panelExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelExit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelExit.Location = New System.Drawing.Point(385, 138)
        Me.panelExit.Name = "panelExit"
        Me.panelExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelExit.Size = New System.Drawing.Size(222, 113)
        Me.panelExit.TabIndex = 11
        '
        'btnExitWOsaveYES
        '
        Me.btnExitWOsaveYES.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitWOsaveYES.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitWOsaveYES.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitWOsaveYES.ForeColor = System.Drawing.Color.Blue
        Me.btnExitWOsaveYES.Location = New System.Drawing.Point(116, 55)
        Me.btnExitWOsaveYES.Name = "btnExitWOsaveYES"
        Me.btnExitWOsaveYES.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitWOsaveYES.Size = New System.Drawing.Size(69, 33)
        Me.btnExitWOsaveYES.TabIndex = 85
        Me.btnExitWOsaveYES.Text = "&Yes"
        Me.btnExitWOsaveYES.UseVisualStyleBackColor = False
        '
        'btnExitWOsaveNO
        '
        Me.btnExitWOsaveNO.BackColor = System.Drawing.SystemColors.Control
        Me.btnExitWOsaveNO.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExitWOsaveNO.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExitWOsaveNO.ForeColor = System.Drawing.Color.Blue
        Me.btnExitWOsaveNO.Location = New System.Drawing.Point(36, 55)
        Me.btnExitWOsaveNO.Name = "btnExitWOsaveNO"
        Me.btnExitWOsaveNO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExitWOsaveNO.Size = New System.Drawing.Size(69, 33)
        Me.btnExitWOsaveNO.TabIndex = 84
        Me.btnExitWOsaveNO.Text = "&No"
        Me.btnExitWOsaveNO.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Blue
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Courier New", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(220, 33)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Exit"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(381, 123)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(174, 89)
        Me.panelShadow.TabIndex = 12
        '
        'panelItem
        '
        Me.panelItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItem.Controls.Add(Me.lblAmount)
        Me.panelItem.Controls.Add(Me.lblItem)
        Me.panelItem.Controls.Add(Me.DGV_ITEM)
        Me.panelItem.Location = New System.Drawing.Point(435, 203)
        Me.panelItem.Name = "panelItem"
        Me.panelItem.Size = New System.Drawing.Size(352, 148)
        Me.panelItem.TabIndex = 2
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Brown
        Me.lblAmount.Location = New System.Drawing.Point(0, 25)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(350, 51)
        Me.lblAmount.TabIndex = 4
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.Color.Blue
        Me.lblItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblItem.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Yellow
        Me.lblItem.Location = New System.Drawing.Point(0, 0)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(350, 25)
        Me.lblItem.TabIndex = 3
        Me.lblItem.Text = "Items"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV_ITEM
        '
        Me.DGV_ITEM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ITEM.Location = New System.Drawing.Point(61, 90)
        Me.DGV_ITEM.Name = "DGV_ITEM"
        Me.DGV_ITEM.Size = New System.Drawing.Size(100, 44)
        Me.DGV_ITEM.TabIndex = 3
        '
        'panelBILL
        '
        Me.panelBILL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBILL.Controls.Add(Me.lblBillAmount)
        Me.panelBILL.Controls.Add(Me.lblBill)
        Me.panelBILL.Controls.Add(Me.DGV_BILL)
        Me.panelBILL.Location = New System.Drawing.Point(489, 17)
        Me.panelBILL.Name = "panelBILL"
        Me.panelBILL.Size = New System.Drawing.Size(352, 155)
        Me.panelBILL.TabIndex = 1
        '
        'lblBill
        '
        Me.lblBill.BackColor = System.Drawing.Color.Blue
        Me.lblBill.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBill.ForeColor = System.Drawing.Color.Yellow
        Me.lblBill.Location = New System.Drawing.Point(0, 0)
        Me.lblBill.Name = "lblBill"
        Me.lblBill.Size = New System.Drawing.Size(350, 25)
        Me.lblBill.TabIndex = 3
        Me.lblBill.Text = "PENDING BILL"
        Me.lblBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV_BILL
        '
        Me.DGV_BILL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_BILL.Location = New System.Drawing.Point(36, 30)
        Me.DGV_BILL.Name = "DGV_BILL"
        Me.DGV_BILL.Size = New System.Drawing.Size(100, 67)
        Me.DGV_BILL.TabIndex = 3
        '
        'panelChallan
        '
        Me.panelChallan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChallan.Controls.Add(Me.lblSearch)
        Me.panelChallan.Controls.Add(Me.Label1)
        Me.panelChallan.Controls.Add(Me.DGV_CHALLAN)
        Me.panelChallan.Controls.Add(Me.lblKot)
        Me.panelChallan.Location = New System.Drawing.Point(11, 3)
        Me.panelChallan.Name = "panelChallan"
        Me.panelChallan.Size = New System.Drawing.Size(354, 209)
        Me.panelChallan.TabIndex = 0
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(70, 185)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(223, 19)
        Me.lblSearch.TabIndex = 47
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(66, 19)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Find:"
        '
        'DGV_CHALLAN
        '
        Me.DGV_CHALLAN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_CHALLAN.Location = New System.Drawing.Point(30, 34)
        Me.DGV_CHALLAN.Name = "DGV_CHALLAN"
        Me.DGV_CHALLAN.Size = New System.Drawing.Size(100, 67)
        Me.DGV_CHALLAN.TabIndex = 2
        '
        'lblKot
        '
        Me.lblKot.BackColor = System.Drawing.Color.Blue
        Me.lblKot.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKot.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKot.ForeColor = System.Drawing.Color.Yellow
        Me.lblKot.Location = New System.Drawing.Point(0, 0)
        Me.lblKot.Name = "lblKot"
        Me.lblKot.Size = New System.Drawing.Size(352, 24)
        Me.lblKot.TabIndex = 2
        Me.lblKot.Text = "TABLE STATUS (Ctrl+K)"
        '
        'lblBillAmount
        '
        Me.lblBillAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblBillAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBillAmount.Location = New System.Drawing.Point(0, 100)
        Me.lblBillAmount.Name = "lblBillAmount"
        Me.lblBillAmount.Size = New System.Drawing.Size(350, 53)
        Me.lblBillAmount.TabIndex = 4
        Me.lblBillAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PendingChallanBillForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(854, 379)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "PendingChallanBillForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelExit.ResumeLayout(False)
        Me.panelItem.ResumeLayout(False)
        CType(Me.DGV_ITEM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBILL.ResumeLayout(False)
        CType(Me.DGV_BILL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelChallan.ResumeLayout(False)
        CType(Me.DGV_CHALLAN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelMain As Windows.Forms.Panel
    Friend WithEvents panelBILL As Windows.Forms.Panel
    Friend WithEvents panelChallan As Windows.Forms.Panel
    Friend WithEvents DGV_BILL As Windows.Forms.DataGridView
    Friend WithEvents DGV_CHALLAN As Windows.Forms.DataGridView
    Friend WithEvents lblKot As Windows.Forms.Label
    Friend WithEvents lblBill As Windows.Forms.Label
    Friend WithEvents panelItem As Windows.Forms.Panel
    Friend WithEvents lblItem As Windows.Forms.Label
    Friend WithEvents DGV_ITEM As Windows.Forms.DataGridView
    Friend WithEvents lblAmount As Windows.Forms.Label
    Public WithEvents lblSearch As Windows.Forms.Label
    Public WithEvents Label1 As Windows.Forms.Label
    Public WithEvents panelExit As Windows.Forms.Panel
    Public WithEvents btnExitWOsaveYES As Windows.Forms.Button
    Public WithEvents btnExitWOsaveNO As Windows.Forms.Button
    Public WithEvents Label16 As Windows.Forms.Label
    Public WithEvents panelShadow As Windows.Forms.Panel
    Friend WithEvents lblBillAmount As Windows.Forms.Label
End Class
