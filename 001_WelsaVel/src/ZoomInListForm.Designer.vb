<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ZoomInListForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblWindowNo = New System.Windows.Forms.Label()
        Me.lblOther = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DGV)
        Me.Panel2.Location = New System.Drawing.Point(0, 83)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 266)
        Me.Panel2.TabIndex = 5
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(15, 18)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 140)
        Me.DGV.TabIndex = 0
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblNumber)
        Me.panelHeader.Controls.Add(Me.lblWindowNo)
        Me.panelHeader.Controls.Add(Me.lblOther)
        Me.panelHeader.Controls.Add(Me.lblDesc)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1000, 54)
        Me.panelHeader.TabIndex = 4
        '
        'lblWindowNo
        '
        Me.lblWindowNo.Location = New System.Drawing.Point(11, 13)
        Me.lblWindowNo.Name = "lblWindowNo"
        Me.lblWindowNo.Size = New System.Drawing.Size(137, 27)
        Me.lblWindowNo.TabIndex = 4
        Me.lblWindowNo.Text = "TYPE"
        Me.lblWindowNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOther
        '
        Me.lblOther.Location = New System.Drawing.Point(717, 13)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(271, 27)
        Me.lblOther.TabIndex = 2
        Me.lblOther.Text = "OTHER DETAIL"
        Me.lblOther.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(417, 13)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(271, 27)
        Me.lblDesc.TabIndex = 1
        Me.lblDesc.Text = "DESCRIPTION"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1001, 30)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "CUSTOMER NAME"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Location = New System.Drawing.Point(0, 348)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1000, 92)
        Me.panelFooter.TabIndex = 7
        '
        'lblNumber
        '
        Me.lblNumber.Location = New System.Drawing.Point(154, 13)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(137, 27)
        Me.lblNumber.TabIndex = 4
        Me.lblNumber.Text = "NUMBER"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZoomInListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1001, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.panelHeader)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "ZoomInListForm"
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblWindowNo As Label
    Friend WithEvents lblOther As Label
    Friend WithEvents lblDesc As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblNumber As Label
End Class
