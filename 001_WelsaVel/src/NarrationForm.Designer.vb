<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NarrationForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panelNew = New System.Windows.Forms.Panel()
        Me.txtNarr = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelFooter.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.panelNew.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(35, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "CODE"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DarkBlue
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(976, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "NARRATION LIST"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.lblFooter)
        Me.panelFooter.Controls.Add(Me.Label3)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Location = New System.Drawing.Point(0, 391)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(976, 71)
        Me.panelFooter.TabIndex = 2
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(179, 12)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(287, 20)
        Me.lblSearch.TabIndex = 11
        Me.lblSearch.Text = "Label3"
        '
        'lblFooter
        '
        Me.lblFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.ForeColor = System.Drawing.Color.Gray
        Me.lblFooter.Location = New System.Drawing.Point(0, 48)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(974, 21)
        Me.lblFooter.TabIndex = 9
        Me.lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(9, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(166, 25)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Serch Name ["
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(472, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(93, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "]"
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.Label5)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(0, 75)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(976, 317)
        Me.panelDGV.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 277)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "0123456789"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(34, 14)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(928, 280)
        Me.DGV.TabIndex = 0
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.Label6)
        Me.panelHeader.Controls.Add(Me.Label1)
        Me.panelHeader.Location = New System.Drawing.Point(0, 32)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(976, 44)
        Me.panelHeader.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(235, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(199, 23)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "DESCRIPTION"
        '
        'panelNew
        '
        Me.panelNew.BackColor = System.Drawing.Color.White
        Me.panelNew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNew.Controls.Add(Me.txtNarr)
        Me.panelNew.Controls.Add(Me.txtCode)
        Me.panelNew.Controls.Add(Me.Label7)
        Me.panelNew.Controls.Add(Me.Label8)
        Me.panelNew.Location = New System.Drawing.Point(44, 172)
        Me.panelNew.Name = "panelNew"
        Me.panelNew.Size = New System.Drawing.Size(846, 85)
        Me.panelNew.TabIndex = 29
        '
        'txtNarr
        '
        Me.txtNarr.AcceptsReturn = True
        Me.txtNarr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNarr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNarr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNarr.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNarr.ForeColor = System.Drawing.Color.Blue
        Me.txtNarr.Location = New System.Drawing.Point(182, 44)
        Me.txtNarr.MaxLength = 0
        Me.txtNarr.Name = "txtNarr"
        Me.txtNarr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNarr.Size = New System.Drawing.Size(645, 28)
        Me.txtNarr.TabIndex = 26
        '
        'txtCode
        '
        Me.txtCode.AcceptsReturn = True
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCode.Location = New System.Drawing.Point(182, 8)
        Me.txtCode.MaxLength = 0
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCode.Size = New System.Drawing.Size(207, 28)
        Me.txtCode.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(12, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(166, 25)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "NARRATION :"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(12, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(166, 25)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "CODE      :"
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(65, 189)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(846, 85)
        Me.panelShadow.TabIndex = 30
        '
        'NarrationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(976, 462)
        Me.Controls.Add(Me.panelNew)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelDGV)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.Name = "NarrationForm"
        Me.Text = "NarrationForm"
        Me.panelFooter.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelNew.ResumeLayout(False)
        Me.panelNew.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents panelDGV As Panel
    Friend WithEvents panelHeader As Panel
    Friend WithEvents DGV As DataGridView
    Public WithEvents lblSearch As Label
    Friend WithEvents lblFooter As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents panelNew As Panel
    Public WithEvents txtNarr As TextBox
    Public WithEvents txtCode As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents Label8 As Label
    Friend WithEvents panelShadow As Panel
End Class
