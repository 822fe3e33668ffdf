<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IndexUpdateForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.panelIndex = New System.Windows.Forms.Panel()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lblCentre = New System.Windows.Forms.Label()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.panelIndex.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(520, 31)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Please Wait..."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTop
        '
        Me.lblTop.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTop.ForeColor = System.Drawing.Color.White
        Me.lblTop.Location = New System.Drawing.Point(6, 36)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(508, 60)
        Me.lblTop.TabIndex = 1
        Me.lblTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelIndex
        '
        Me.panelIndex.Controls.Add(Me.ProgressBar1)
        Me.panelIndex.Controls.Add(Me.lblRight)
        Me.panelIndex.Controls.Add(Me.lblCentre)
        Me.panelIndex.Controls.Add(Me.lblLeft)
        Me.panelIndex.Location = New System.Drawing.Point(6, 100)
        Me.panelIndex.Name = "panelIndex"
        Me.panelIndex.Size = New System.Drawing.Size(508, 80)
        Me.panelIndex.TabIndex = 2
        Me.panelIndex.Visible = False
        '
        'lblLeft
        '
        Me.lblLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeft.ForeColor = System.Drawing.Color.White
        Me.lblLeft.Location = New System.Drawing.Point(0, 0)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(168, 40)
        Me.lblLeft.TabIndex = 0
        Me.lblLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCentre
        '
        Me.lblCentre.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCentre.ForeColor = System.Drawing.Color.White
        Me.lblCentre.Location = New System.Drawing.Point(170, 0)
        Me.lblCentre.Name = "lblCentre"
        Me.lblCentre.Size = New System.Drawing.Size(168, 40)
        Me.lblCentre.TabIndex = 1
        Me.lblCentre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRight
        '
        Me.lblRight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRight.ForeColor = System.Drawing.Color.White
        Me.lblRight.Location = New System.Drawing.Point(340, 0)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(168, 40)
        Me.lblRight.TabIndex = 2
        Me.lblRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 48)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(508, 22)
        Me.ProgressBar1.TabIndex = 3
        '
        'IndexUpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 190)
        Me.Controls.Add(Me.panelIndex)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "IndexUpdateForm"
        Me.panelIndex.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents lblTop As Label
    Friend WithEvents panelIndex As Panel
    Friend WithEvents lblLeft As Label
    Friend WithEvents lblCentre As Label
    Friend WithEvents lblRight As Label
    Friend WithEvents ProgressBar1 As ProgressBar
End Class
