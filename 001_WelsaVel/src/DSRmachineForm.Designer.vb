<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DSRmachineForm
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
        Me.txtMachine = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtIn = New System.Windows.Forms.TextBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.txtStop = New System.Windows.Forms.TextBox()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.lblEntryDate = New System.Windows.Forms.Label()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblIn = New System.Windows.Forms.Label()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblWhrs = New System.Windows.Forms.Label()
        Me.lblStop = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblMachineName = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMachine
        '
        Me.txtMachine.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMachine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMachine.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMachine.ForeColor = System.Drawing.Color.Blue
        Me.txtMachine.Location = New System.Drawing.Point(8, 104)
        Me.txtMachine.Name = "txtMachine"
        Me.txtMachine.ReadOnly = True
        Me.txtMachine.Size = New System.Drawing.Size(196, 25)
        Me.txtMachine.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Yellow
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1018, 28)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "MACHINE WISE METRE READING"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtIn)
        Me.Panel1.Controls.Add(Me.txtRemark)
        Me.Panel1.Controls.Add(Me.txtStop)
        Me.Panel1.Controls.Add(Me.txtStart)
        Me.Panel1.Controls.Add(Me.txtMachine)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.DGV)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1020, 481)
        Me.Panel1.TabIndex = 1
        '
        'txtIn
        '
        Me.txtIn.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIn.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIn.ForeColor = System.Drawing.Color.Blue
        Me.txtIn.Location = New System.Drawing.Point(749, 102)
        Me.txtIn.Name = "txtIn"
        Me.txtIn.ReadOnly = True
        Me.txtIn.Size = New System.Drawing.Size(45, 25)
        Me.txtIn.TabIndex = 3
        Me.txtIn.Text = "DAY"
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(799, 101)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(133, 25)
        Me.txtRemark.TabIndex = 4
        '
        'txtStop
        '
        Me.txtStop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStop.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStop.ForeColor = System.Drawing.Color.Blue
        Me.txtStop.Location = New System.Drawing.Point(364, 104)
        Me.txtStop.Name = "txtStop"
        Me.txtStop.Size = New System.Drawing.Size(133, 25)
        Me.txtStop.TabIndex = 2
        Me.txtStop.Text = "0.00"
        Me.txtStop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtStart
        '
        Me.txtStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStart.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStart.ForeColor = System.Drawing.Color.Blue
        Me.txtStart.Location = New System.Drawing.Point(210, 104)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(133, 25)
        Me.txtStart.TabIndex = 1
        Me.txtStart.Text = "0.00"
        Me.txtStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 104)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 150)
        Me.DGV.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtDate)
        Me.Panel2.Controls.Add(Me.lblEntryDate)
        Me.Panel2.Controls.Add(Me.txtEntryNo)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblIn)
        Me.Panel2.Controls.Add(Me.lblRemark)
        Me.Panel2.Controls.Add(Me.lblWhrs)
        Me.Panel2.Controls.Add(Me.lblStop)
        Me.Panel2.Controls.Add(Me.lblStart)
        Me.Panel2.Controls.Add(Me.lblMachineName)
        Me.Panel2.Location = New System.Drawing.Point(0, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1020, 67)
        Me.Panel2.TabIndex = 4
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.Location = New System.Drawing.Point(858, 8)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(137, 22)
        Me.txtDate.TabIndex = 9
        '
        'lblEntryDate
        '
        Me.lblEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDate.Location = New System.Drawing.Point(715, 7)
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.Size = New System.Drawing.Size(141, 23)
        Me.lblEntryDate.TabIndex = 8
        Me.lblEntryDate.Text = "ENTRY NO. :"
        Me.lblEntryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntryNo
        '
        Me.txtEntryNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryNo.Location = New System.Drawing.Point(147, 7)
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.Size = New System.Drawing.Size(137, 22)
        Me.txtEntryNo.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ENTRY NO. :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIn
        '
        Me.lblIn.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIn.Location = New System.Drawing.Point(745, 41)
        Me.lblIn.Name = "lblIn"
        Me.lblIn.Size = New System.Drawing.Size(49, 23)
        Me.lblIn.TabIndex = 5
        Me.lblIn.Text = "IN"
        Me.lblIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRemark
        '
        Me.lblRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark.Location = New System.Drawing.Point(795, 40)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(215, 23)
        Me.lblRemark.TabIndex = 4
        Me.lblRemark.Text = "REMARK"
        Me.lblRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWhrs
        '
        Me.lblWhrs.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhrs.Location = New System.Drawing.Point(578, 40)
        Me.lblWhrs.Name = "lblWhrs"
        Me.lblWhrs.Size = New System.Drawing.Size(165, 23)
        Me.lblWhrs.TabIndex = 3
        Me.lblWhrs.Text = "W. HRS"
        Me.lblWhrs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStop
        '
        Me.lblStop.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStop.Location = New System.Drawing.Point(413, 40)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(165, 23)
        Me.lblStop.TabIndex = 2
        Me.lblStop.Text = "STOP"
        Me.lblStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(248, 40)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(165, 23)
        Me.lblStart.TabIndex = 1
        Me.lblStart.Text = "START"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMachineName
        '
        Me.lblMachineName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMachineName.Location = New System.Drawing.Point(2, 40)
        Me.lblMachineName.Name = "lblMachineName"
        Me.lblMachineName.Size = New System.Drawing.Size(246, 23)
        Me.lblMachineName.TabIndex = 0
        Me.lblMachineName.Text = "MACHINE NAME"
        Me.lblMachineName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DSRmachineForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1020, 481)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DSRmachineForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMachine As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblMachineName As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents lblWhrs As System.Windows.Forms.Label
    Friend WithEvents lblStop As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtStop As System.Windows.Forms.TextBox
    Friend WithEvents lblIn As System.Windows.Forms.Label
    Friend WithEvents txtIn As System.Windows.Forms.TextBox
    Friend WithEvents txtEntryNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblEntryDate As System.Windows.Forms.Label
End Class
