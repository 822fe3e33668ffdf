<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class partyPriceListForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblSpecialRate = New System.Windows.Forms.Label()
        Me.lblGeneralRate = New System.Windows.Forms.Label()
        Me.lblSpecial = New System.Windows.Forms.Label()
        Me.lblGeneral = New System.Windows.Forms.Label()
        Me.lblItemHed = New System.Windows.Forms.Label()
        Me.lblCodeHed = New System.Windows.Forms.Label()
        Me.lblPartyHed = New System.Windows.Forms.Label()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtDis1 = New System.Windows.Forms.TextBox()
        Me.txtDis = New System.Windows.Forms.TextBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveQuit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnNotSaveBill = New System.Windows.Forms.Button()
        Me.btnSaveBill = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelHeader.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblParty)
        Me.panelHeader.Controls.Add(Me.lblSpecialRate)
        Me.panelHeader.Controls.Add(Me.lblGeneralRate)
        Me.panelHeader.Controls.Add(Me.lblSpecial)
        Me.panelHeader.Controls.Add(Me.lblGeneral)
        Me.panelHeader.Controls.Add(Me.lblItemHed)
        Me.panelHeader.Controls.Add(Me.lblCodeHed)
        Me.panelHeader.Controls.Add(Me.lblPartyHed)
        Me.panelHeader.Location = New System.Drawing.Point(7, 33)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(986, 68)
        Me.panelHeader.TabIndex = 0
        '
        'lblParty
        '
        Me.lblParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParty.ForeColor = System.Drawing.Color.Navy
        Me.lblParty.Location = New System.Drawing.Point(156, 4)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(207, 21)
        Me.lblParty.TabIndex = 0
        Me.lblParty.Text = "Label1"
        Me.lblParty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecialRate
        '
        Me.lblSpecialRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecialRate.Location = New System.Drawing.Point(684, 38)
        Me.lblSpecialRate.Name = "lblSpecialRate"
        Me.lblSpecialRate.Size = New System.Drawing.Size(295, 24)
        Me.lblSpecialRate.TabIndex = 7
        Me.lblSpecialRate.Text = "Party Name :"
        Me.lblSpecialRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGeneralRate
        '
        Me.lblGeneralRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralRate.Location = New System.Drawing.Point(389, 38)
        Me.lblGeneralRate.Name = "lblGeneralRate"
        Me.lblGeneralRate.Size = New System.Drawing.Size(295, 24)
        Me.lblGeneralRate.TabIndex = 6
        Me.lblGeneralRate.Text = "General Rates"
        Me.lblGeneralRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpecial
        '
        Me.lblSpecial.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecial.Location = New System.Drawing.Point(679, 20)
        Me.lblSpecial.Name = "lblSpecial"
        Me.lblSpecial.Size = New System.Drawing.Size(295, 16)
        Me.lblSpecial.TabIndex = 5
        Me.lblSpecial.Text = "<----------Special Rates---------->"
        Me.lblSpecial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGeneral
        '
        Me.lblGeneral.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneral.Location = New System.Drawing.Point(384, 20)
        Me.lblGeneral.Name = "lblGeneral"
        Me.lblGeneral.Size = New System.Drawing.Size(295, 16)
        Me.lblGeneral.TabIndex = 4
        Me.lblGeneral.Text = "<----------General Rates---------->"
        Me.lblGeneral.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemHed
        '
        Me.lblItemHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemHed.Location = New System.Drawing.Point(154, 38)
        Me.lblItemHed.Name = "lblItemHed"
        Me.lblItemHed.Size = New System.Drawing.Size(220, 24)
        Me.lblItemHed.TabIndex = 3
        Me.lblItemHed.Text = "ITEM NAME"
        '
        'lblCodeHed
        '
        Me.lblCodeHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeHed.Location = New System.Drawing.Point(3, 37)
        Me.lblCodeHed.Name = "lblCodeHed"
        Me.lblCodeHed.Size = New System.Drawing.Size(134, 24)
        Me.lblCodeHed.TabIndex = 2
        Me.lblCodeHed.Text = "CODE"
        '
        'lblPartyHed
        '
        Me.lblPartyHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyHed.Location = New System.Drawing.Point(9, 4)
        Me.lblPartyHed.Name = "lblPartyHed"
        Me.lblPartyHed.Size = New System.Drawing.Size(145, 21)
        Me.lblPartyHed.TabIndex = 1
        Me.lblPartyHed.Text = "Party Name :"
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtDis1)
        Me.panelDGV.Controls.Add(Me.txtDis)
        Me.panelDGV.Controls.Add(Me.txtRate)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(7, 107)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(986, 229)
        Me.panelDGV.TabIndex = 1
        '
        'txtDis1
        '
        Me.txtDis1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDis1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDis1.Location = New System.Drawing.Point(905, 14)
        Me.txtDis1.Name = "txtDis1"
        Me.txtDis1.Size = New System.Drawing.Size(80, 28)
        Me.txtDis1.TabIndex = 3
        Me.txtDis1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDis
        '
        Me.txtDis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDis.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDis.Location = New System.Drawing.Point(819, 14)
        Me.txtDis.Name = "txtDis"
        Me.txtDis.Size = New System.Drawing.Size(80, 28)
        Me.txtDis.TabIndex = 2
        Me.txtDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRate
        '
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(688, 14)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(138, 28)
        Me.txtRate.TabIndex = 1
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(219, 39)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(122, 60)
        Me.DGV.TabIndex = 0
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblInfo)
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Location = New System.Drawing.Point(7, 391)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(986, 100)
        Me.panelFooter.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblInfo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lblInfo.Location = New System.Drawing.Point(0, 79)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(984, 19)
        Me.lblInfo.TabIndex = 32
        Me.lblInfo.Text = "Ctrl+V=Paste Other Party  SAVE - CTRL+S, ENTER- EDIT, PRINT - ALT+P"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(102, 9)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(441, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.Text = "Label30"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(543, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(87, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Find :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Indigo
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTitle.Location = New System.Drawing.Point(100, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(207, 31)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Label1"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveQuit)
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnNotSaveBill)
        Me.panelSave.Controls.Add(Me.btnSaveBill)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(330, 195)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(262, 103)
        Me.panelSave.TabIndex = 7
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
        Me.Label15.Size = New System.Drawing.Size(260, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(342, 208)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(267, 104)
        Me.panelShadow.TabIndex = 11
        '
        'partyPriceListForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 493)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelDGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "partyPriceListForm"
        Me.Text = "Form1"
        Me.panelHeader.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelDGV As System.Windows.Forms.Panel
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblPartyHed As System.Windows.Forms.Label
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblSpecial As System.Windows.Forms.Label
    Friend WithEvents lblGeneral As System.Windows.Forms.Label
    Friend WithEvents lblItemHed As System.Windows.Forms.Label
    Friend WithEvents lblCodeHed As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblSpecialRate As System.Windows.Forms.Label
    Friend WithEvents lblGeneralRate As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents txtDis As System.Windows.Forms.TextBox
    Friend WithEvents txtDis1 As System.Windows.Forms.TextBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents btnSaveQuit As System.Windows.Forms.Button
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnNotSaveBill As System.Windows.Forms.Button
    Public WithEvents btnSaveBill As System.Windows.Forms.Button
    Public WithEvents panelShadow As System.Windows.Forms.Panel
End Class
