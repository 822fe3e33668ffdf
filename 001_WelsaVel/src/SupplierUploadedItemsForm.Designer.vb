<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupplierUploadedItemsForm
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
        Me.components = New System.ComponentModel.Container()
        Me.panelJobModifyList = New System.Windows.Forms.Panel()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblCommandInfo = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelModTop = New System.Windows.Forms.Panel()
        Me.lblStsHead = New System.Windows.Forms.Label()
        Me.lblAmountHed = New System.Windows.Forms.Label()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.lblDateHed = New System.Windows.Forms.Label()
        Me.lblNoHed = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblFind1 = New System.Windows.Forms.Label()
        Me.lblFind2 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.cmbFormatName = New System.Windows.Forms.ComboBox()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.CheckAutoImport = New System.Windows.Forms.CheckBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelJobModifyList.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelModTop.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelJobModifyList
        '
        Me.panelJobModifyList.BackColor = System.Drawing.Color.Transparent
        Me.panelJobModifyList.Controls.Add(Me.panelWait)
        Me.panelJobModifyList.Controls.Add(Me.lblCommandInfo)
        Me.panelJobModifyList.Controls.Add(Me.panelShadow)
        Me.panelJobModifyList.Controls.Add(Me.panelModTop)
        Me.panelJobModifyList.Controls.Add(Me.DGV)
        Me.panelJobModifyList.Controls.Add(Me.panelSearch)
        Me.panelJobModifyList.Controls.Add(Me.panelButtons)
        Me.panelJobModifyList.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelJobModifyList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelJobModifyList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelJobModifyList.Location = New System.Drawing.Point(1, 56)
        Me.panelJobModifyList.Name = "panelJobModifyList"
        Me.panelJobModifyList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelJobModifyList.Size = New System.Drawing.Size(1009, 564)
        Me.panelJobModifyList.TabIndex = 71
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.lblMsg)
        Me.panelWait.Controls.Add(Me.Label43)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(613, 54)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(245, 96)
        Me.panelWait.TabIndex = 81
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Cyan
        Me.lblMsg.Location = New System.Drawing.Point(0, 40)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(243, 42)
        Me.lblMsg.TabIndex = 19
        Me.lblMsg.Text = "Loading Ledgers"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Cyan
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(243, 40)
        Me.Label43.TabIndex = 18
        Me.Label43.Text = "Please Relax"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommandInfo
        '
        Me.lblCommandInfo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCommandInfo.Location = New System.Drawing.Point(374, 505)
        Me.lblCommandInfo.Name = "lblCommandInfo"
        Me.lblCommandInfo.Size = New System.Drawing.Size(41, 20)
        Me.lblCommandInfo.TabIndex = 79
        Me.lblCommandInfo.Text = "Label28"
        Me.lblCommandInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(597, 76)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(250, 94)
        Me.panelShadow.TabIndex = 88
        Me.panelShadow.Text = "Frame6"
        '
        'panelModTop
        '
        Me.panelModTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModTop.Controls.Add(Me.lblStsHead)
        Me.panelModTop.Controls.Add(Me.lblAmountHed)
        Me.panelModTop.Controls.Add(Me.lblCityHed)
        Me.panelModTop.Controls.Add(Me.lblNameHed)
        Me.panelModTop.Controls.Add(Me.lblDateHed)
        Me.panelModTop.Controls.Add(Me.lblNoHed)
        Me.panelModTop.Controls.Add(Me.Check1)
        Me.panelModTop.Location = New System.Drawing.Point(0, 3)
        Me.panelModTop.Name = "panelModTop"
        Me.panelModTop.Size = New System.Drawing.Size(995, 40)
        Me.panelModTop.TabIndex = 0
        '
        'lblStsHead
        '
        Me.lblStsHead.BackColor = System.Drawing.Color.Transparent
        Me.lblStsHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStsHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStsHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStsHead.Location = New System.Drawing.Point(951, 7)
        Me.lblStsHead.Name = "lblStsHead"
        Me.lblStsHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStsHead.Size = New System.Drawing.Size(43, 21)
        Me.lblStsHead.TabIndex = 92
        Me.lblStsHead.Text = "STS"
        Me.lblStsHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmountHed
        '
        Me.lblAmountHed.BackColor = System.Drawing.Color.Transparent
        Me.lblAmountHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmountHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmountHed.Location = New System.Drawing.Point(724, 9)
        Me.lblAmountHed.Name = "lblAmountHed"
        Me.lblAmountHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmountHed.Size = New System.Drawing.Size(121, 21)
        Me.lblAmountHed.TabIndex = 90
        Me.lblAmountHed.Text = "lblAmountHed"
        Me.lblAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCityHed
        '
        Me.lblCityHed.BackColor = System.Drawing.Color.Transparent
        Me.lblCityHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCityHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCityHed.Location = New System.Drawing.Point(567, 9)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCityHed.Size = New System.Drawing.Size(138, 21)
        Me.lblCityHed.TabIndex = 89
        Me.lblCityHed.Text = "lblCityHed"
        Me.lblCityHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameHed
        '
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameHed.Location = New System.Drawing.Point(388, 9)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(154, 21)
        Me.lblNameHed.TabIndex = 88
        Me.lblNameHed.Text = "lblNameHed"
        Me.lblNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateHed
        '
        Me.lblDateHed.BackColor = System.Drawing.Color.Transparent
        Me.lblDateHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateHed.Location = New System.Drawing.Point(211, 9)
        Me.lblDateHed.Name = "lblDateHed"
        Me.lblDateHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateHed.Size = New System.Drawing.Size(203, 21)
        Me.lblDateHed.TabIndex = 3
        Me.lblDateHed.Text = "lblDateHed"
        Me.lblDateHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNoHed
        '
        Me.lblNoHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNoHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoHed.Location = New System.Drawing.Point(29, 9)
        Me.lblNoHed.Name = "lblNoHed"
        Me.lblNoHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoHed.Size = New System.Drawing.Size(159, 21)
        Me.lblNoHed.TabIndex = 86
        Me.lblNoHed.Text = "lblNoHed"
        Me.lblNoHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(6, 11)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(17, 17)
        Me.Check1.TabIndex = 64
        Me.Check1.Text = "Check1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(13, 62)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(283, 48)
        Me.DGV.TabIndex = 73
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblFind1)
        Me.panelSearch.Controls.Add(Me.lblFind2)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.cmbFormatName)
        Me.panelSearch.Location = New System.Drawing.Point(11, 318)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(986, 32)
        Me.panelSearch.TabIndex = 92
        '
        'lblFind1
        '
        Me.lblFind1.BackColor = System.Drawing.Color.Transparent
        Me.lblFind1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind1.Location = New System.Drawing.Point(11, 5)
        Me.lblFind1.Name = "lblFind1"
        Me.lblFind1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind1.Size = New System.Drawing.Size(146, 19)
        Me.lblFind1.TabIndex = 76
        Me.lblFind1.Text = "Find No.  :["
        '
        'lblFind2
        '
        Me.lblFind2.BackColor = System.Drawing.Color.Transparent
        Me.lblFind2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind2.Location = New System.Drawing.Point(485, 5)
        Me.lblFind2.Name = "lblFind2"
        Me.lblFind2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind2.Size = New System.Drawing.Size(107, 19)
        Me.lblFind2.TabIndex = 77
        Me.lblFind2.Text = "]"
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(163, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(316, 19)
        Me.lblSearch.TabIndex = 78
        '
        'cmbFormatName
        '
        Me.cmbFormatName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormatName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFormatName.FormattingEnabled = True
        Me.cmbFormatName.Location = New System.Drawing.Point(880, 3)
        Me.cmbFormatName.Name = "cmbFormatName"
        Me.cmbFormatName.Size = New System.Drawing.Size(101, 22)
        Me.cmbFormatName.TabIndex = 90
        '
        'panelButtons
        '
        Me.panelButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelButtons.Controls.Add(Me.btnImport)
        Me.panelButtons.Controls.Add(Me.btnExit)
        Me.panelButtons.Location = New System.Drawing.Point(8, 352)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(1084, 27)
        Me.panelButtons.TabIndex = 89
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImport.Location = New System.Drawing.Point(21, 1)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImport.Size = New System.Drawing.Size(126, 25)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(147, 1)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(126, 25)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'CheckAutoImport
        '
        Me.CheckAutoImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAutoImport.AutoSize = True
        Me.CheckAutoImport.BackColor = System.Drawing.Color.Blue
        Me.CheckAutoImport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckAutoImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAutoImport.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAutoImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CheckAutoImport.Location = New System.Drawing.Point(953, 32)
        Me.CheckAutoImport.Name = "CheckAutoImport"
        Me.CheckAutoImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoImport.Size = New System.Drawing.Size(15, 14)
        Me.CheckAutoImport.TabIndex = 73
        Me.CheckAutoImport.ThreeState = True
        Me.CheckAutoImport.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1140, 31)
        Me.lblTitle.TabIndex = 72
        Me.lblTitle.Text = "Label28"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'SupplierUploadedItemsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1140, 643)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelJobModifyList)
        Me.Controls.Add(Me.CheckAutoImport)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SupplierUploadedItemsForm"
        Me.panelJobModifyList.ResumeLayout(False)
        Me.panelWait.ResumeLayout(False)
        Me.panelModTop.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents panelJobModifyList As System.Windows.Forms.Panel
    Public WithEvents panelWait As System.Windows.Forms.Panel
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents lblCommandInfo As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelModTop As System.Windows.Forms.Panel
    Public WithEvents lblStsHead As System.Windows.Forms.Label
    Public WithEvents lblAmountHed As System.Windows.Forms.Label
    Public WithEvents lblCityHed As System.Windows.Forms.Label
    Public WithEvents lblNameHed As System.Windows.Forms.Label
    Public WithEvents lblDateHed As System.Windows.Forms.Label
    Public WithEvents lblNoHed As System.Windows.Forms.Label
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Public WithEvents lblFind1 As System.Windows.Forms.Label
    Public WithEvents lblFind2 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cmbFormatName As System.Windows.Forms.ComboBox
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Public WithEvents btnImport As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents CheckAutoImport As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
