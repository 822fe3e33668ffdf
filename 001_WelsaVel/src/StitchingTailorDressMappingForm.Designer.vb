<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StitchingTailorDressMappingForm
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
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblContactNo = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTailorAddress = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTailorName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelItemHeader = New System.Windows.Forms.Panel()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblDressName = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelHeader.SuspendLayout()
        Me.panelItemHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(826, 31)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "TAILOR V/S DRESS MAPPING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.Transparent
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblContactNo)
        Me.panelHeader.Controls.Add(Me.Label7)
        Me.panelHeader.Controls.Add(Me.lblTailorAddress)
        Me.panelHeader.Controls.Add(Me.Label5)
        Me.panelHeader.Controls.Add(Me.lblTailorName)
        Me.panelHeader.Controls.Add(Me.Label3)
        Me.panelHeader.Location = New System.Drawing.Point(3, 33)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(819, 96)
        Me.panelHeader.TabIndex = 2
        '
        'lblContactNo
        '
        Me.lblContactNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactNo.ForeColor = System.Drawing.Color.Blue
        Me.lblContactNo.Location = New System.Drawing.Point(148, 59)
        Me.lblContactNo.Name = "lblContactNo"
        Me.lblContactNo.Size = New System.Drawing.Size(418, 25)
        Me.lblContactNo.TabIndex = 6
        Me.lblContactNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 25)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Contact No. :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTailorAddress
        '
        Me.lblTailorAddress.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTailorAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblTailorAddress.Location = New System.Drawing.Point(148, 31)
        Me.lblTailorAddress.Name = "lblTailorAddress"
        Me.lblTailorAddress.Size = New System.Drawing.Size(418, 25)
        Me.lblTailorAddress.TabIndex = 4
        Me.lblTailorAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 25)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Address     :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTailorName
        '
        Me.lblTailorName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTailorName.ForeColor = System.Drawing.Color.Blue
        Me.lblTailorName.Location = New System.Drawing.Point(148, 3)
        Me.lblTailorName.Name = "lblTailorName"
        Me.lblTailorName.Size = New System.Drawing.Size(418, 25)
        Me.lblTailorName.TabIndex = 2
        Me.lblTailorName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 25)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tailor Name :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelItemHeader
        '
        Me.panelItemHeader.BackColor = System.Drawing.Color.Transparent
        Me.panelItemHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemHeader.Controls.Add(Me.lblRate)
        Me.panelItemHeader.Controls.Add(Me.lblQty)
        Me.panelItemHeader.Controls.Add(Me.lblDressName)
        Me.panelItemHeader.Location = New System.Drawing.Point(5, 135)
        Me.panelItemHeader.Name = "panelItemHeader"
        Me.panelItemHeader.Size = New System.Drawing.Size(818, 44)
        Me.panelItemHeader.TabIndex = 3
        '
        'lblRate
        '
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.Location = New System.Drawing.Point(613, 4)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(192, 31)
        Me.lblRate.TabIndex = 3
        Me.lblRate.Text = "RATE PER PCS"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(392, 4)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(187, 31)
        Me.lblQty.TabIndex = 2
        Me.lblQty.Text = "PER DAY QTY."
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDressName
        '
        Me.lblDressName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDressName.Location = New System.Drawing.Point(3, 4)
        Me.lblDressName.Name = "lblDressName"
        Me.lblDressName.Size = New System.Drawing.Size(392, 31)
        Me.lblDressName.TabIndex = 1
        Me.lblDressName.Text = "DRESS NAME"
        Me.lblDressName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BackColor = System.Drawing.Color.Transparent
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Location = New System.Drawing.Point(13, 482)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(809, 46)
        Me.panelFooter.TabIndex = 4
        '
        'panelDGV
        '
        Me.panelDGV.BackColor = System.Drawing.Color.Transparent
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtRate)
        Me.panelDGV.Controls.Add(Me.txtQty)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(7, 174)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(809, 206)
        Me.panelDGV.TabIndex = 5
        '
        'txtRate
        '
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(613, 10)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(192, 28)
        Me.txtRate.TabIndex = 5
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.Location = New System.Drawing.Point(392, 10)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(187, 28)
        Me.txtQty.TabIndex = 4
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(19, 10)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 0
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(232, 13)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(381, 19)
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
        Me.Label6.Location = New System.Drawing.Point(613, 13)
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
        Me.Label4.Location = New System.Drawing.Point(6, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(235, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "        Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label32)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(285, 202)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 79
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(254, 31)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "SAVE"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveNo.Location = New System.Drawing.Point(135, 54)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveNo.TabIndex = 8
        Me.btnSaveNo.Text = "No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveYes.Location = New System.Drawing.Point(30, 54)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveYes.TabIndex = 7
        Me.btnSaveYes.Text = "Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(301, 218)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 78
        '
        'StitchingTailorDressMappingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(826, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelItemHeader)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "StitchingTailorDressMappingForm"
        Me.panelHeader.ResumeLayout(False)
        Me.panelItemHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblContactNo As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblTailorAddress As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblTailorName As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents panelItemHeader As Panel
    Friend WithEvents lblRate As Label
    Friend WithEvents lblQty As Label
    Friend WithEvents lblDressName As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents panelDGV As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents txtRate As TextBox
    Friend WithEvents txtQty As TextBox
    Public WithEvents lblSearch As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label4 As Label
    Friend WithEvents panelSave As Panel
    Friend WithEvents Label32 As Label
    Friend WithEvents btnSaveNo As Button
    Friend WithEvents btnSaveYes As Button
    Friend WithEvents panelShadow As Panel
End Class
