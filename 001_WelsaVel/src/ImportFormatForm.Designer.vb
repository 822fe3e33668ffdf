<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportFormatForm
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
        Me.DGV_LEFT = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.txtVari = New System.Windows.Forms.TextBox()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.txtDtype = New System.Windows.Forms.TextBox()
        Me.txtColn = New System.Windows.Forms.TextBox()
        Me.DGV_RIGHT = New System.Windows.Forms.DataGridView()
        Me.lblVari = New System.Windows.Forms.Label()
        Me.lblColn = New System.Windows.Forms.Label()
        Me.lblDtype = New System.Windows.Forms.Label()
        CType(Me.DGV_LEFT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLeft.SuspendLayout()
        Me.panelRight.SuspendLayout()
        CType(Me.DGV_RIGHT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_LEFT
        '
        Me.DGV_LEFT.BackgroundColor = System.Drawing.Color.Gray
        Me.DGV_LEFT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_LEFT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_LEFT.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_LEFT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_LEFT.ColumnHeadersVisible = False
        Me.DGV_LEFT.Location = New System.Drawing.Point(24, 29)
        Me.DGV_LEFT.Name = "DGV_LEFT"
        Me.DGV_LEFT.RowHeadersVisible = False
        Me.DGV_LEFT.Size = New System.Drawing.Size(121, 193)
        Me.DGV_LEFT.TabIndex = 5
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(460, 31)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "IMPORT ITEM MENU"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelLeft
        '
        Me.panelLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLeft.Controls.Add(Me.lblVari)
        Me.panelLeft.Controls.Add(Me.txtVari)
        Me.panelLeft.Controls.Add(Me.DGV_LEFT)
        Me.panelLeft.Location = New System.Drawing.Point(5, 34)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(225, 382)
        Me.panelLeft.TabIndex = 7
        '
        'txtVari
        '
        Me.txtVari.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVari.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVari.ForeColor = System.Drawing.Color.Blue
        Me.txtVari.Location = New System.Drawing.Point(24, 38)
        Me.txtVari.Name = "txtVari"
        Me.txtVari.Size = New System.Drawing.Size(153, 28)
        Me.txtVari.TabIndex = 8
        '
        'panelRight
        '
        Me.panelRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRight.Controls.Add(Me.lblDtype)
        Me.panelRight.Controls.Add(Me.lblColn)
        Me.panelRight.Controls.Add(Me.txtDtype)
        Me.panelRight.Controls.Add(Me.txtColn)
        Me.panelRight.Controls.Add(Me.DGV_RIGHT)
        Me.panelRight.Location = New System.Drawing.Point(236, 34)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(224, 382)
        Me.panelRight.TabIndex = 8
        '
        'txtDtype
        '
        Me.txtDtype.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDtype.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtype.ForeColor = System.Drawing.Color.Blue
        Me.txtDtype.Location = New System.Drawing.Point(111, 29)
        Me.txtDtype.Name = "txtDtype"
        Me.txtDtype.ReadOnly = True
        Me.txtDtype.Size = New System.Drawing.Size(100, 28)
        Me.txtDtype.TabIndex = 8
        Me.txtDtype.Text = "Text"
        '
        'txtColn
        '
        Me.txtColn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColn.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColn.ForeColor = System.Drawing.Color.Blue
        Me.txtColn.Location = New System.Drawing.Point(32, 29)
        Me.txtColn.Name = "txtColn"
        Me.txtColn.Size = New System.Drawing.Size(73, 28)
        Me.txtColn.TabIndex = 7
        '
        'DGV_RIGHT
        '
        Me.DGV_RIGHT.BackgroundColor = System.Drawing.Color.Gray
        Me.DGV_RIGHT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_RIGHT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_RIGHT.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_RIGHT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_RIGHT.ColumnHeadersVisible = False
        Me.DGV_RIGHT.Location = New System.Drawing.Point(32, 29)
        Me.DGV_RIGHT.Name = "DGV_RIGHT"
        Me.DGV_RIGHT.RowHeadersVisible = False
        Me.DGV_RIGHT.Size = New System.Drawing.Size(121, 193)
        Me.DGV_RIGHT.TabIndex = 6
        '
        'lblVari
        '
        Me.lblVari.BackColor = System.Drawing.Color.Transparent
        Me.lblVari.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVari.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblVari.Location = New System.Drawing.Point(6, 4)
        Me.lblVari.Name = "lblVari"
        Me.lblVari.Size = New System.Drawing.Size(193, 31)
        Me.lblVari.TabIndex = 9
        Me.lblVari.Text = "IMPORT ITEM MENU"
        Me.lblVari.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColn
        '
        Me.lblColn.BackColor = System.Drawing.Color.Transparent
        Me.lblColn.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblColn.Location = New System.Drawing.Point(3, 4)
        Me.lblColn.Name = "lblColn"
        Me.lblColn.Size = New System.Drawing.Size(102, 31)
        Me.lblColn.TabIndex = 9
        Me.lblColn.Text = "IMPORT ITEM MENU"
        Me.lblColn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDtype
        '
        Me.lblDtype.BackColor = System.Drawing.Color.Transparent
        Me.lblDtype.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtype.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDtype.Location = New System.Drawing.Point(109, -1)
        Me.lblDtype.Name = "lblDtype"
        Me.lblDtype.Size = New System.Drawing.Size(102, 31)
        Me.lblDtype.TabIndex = 10
        Me.lblDtype.Text = "IMPORT ITEM MENU"
        Me.lblDtype.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImportFormatForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(460, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelRight)
        Me.Controls.Add(Me.panelLeft)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ImportFormatForm"
        CType(Me.DGV_LEFT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLeft.ResumeLayout(False)
        Me.panelLeft.PerformLayout()
        Me.panelRight.ResumeLayout(False)
        Me.panelRight.PerformLayout()
        CType(Me.DGV_RIGHT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_LEFT As System.Windows.Forms.DataGridView
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelLeft As System.Windows.Forms.Panel
    Friend WithEvents panelRight As System.Windows.Forms.Panel
    Friend WithEvents DGV_RIGHT As System.Windows.Forms.DataGridView
    Friend WithEvents txtVari As System.Windows.Forms.TextBox
    Friend WithEvents txtDtype As System.Windows.Forms.TextBox
    Friend WithEvents txtColn As System.Windows.Forms.TextBox
    Friend WithEvents lblVari As System.Windows.Forms.Label
    Friend WithEvents lblColn As System.Windows.Forms.Label
    Friend WithEvents lblDtype As System.Windows.Forms.Label
End Class
