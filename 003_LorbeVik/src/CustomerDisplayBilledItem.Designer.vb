<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerDisplayBilledItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.WavesPanel1 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.LblSize = New System.Windows.Forms.Label()
        Me.LblQty = New System.Windows.Forms.Label()
        Me.LblProductName = New System.Windows.Forms.Label()
        Me.WavesPanel2 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.WavesPanel3 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.LblAmount = New System.Windows.Forms.Label()
        Me.LblRate = New System.Windows.Forms.Label()
        Me.WavesPicBoxRC1 = New WavesPicBoxRC()
        Me.LblDeleted = New System.Windows.Forms.Label()
        Me.WavesPanel4 = New WavesPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanel1.SuspendLayout()
        Me.WavesPanel2.SuspendLayout()
        Me.WavesPanel3.SuspendLayout()
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPicBoxRC1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(799, 130)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 0
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.LblSize)
        Me.WavesPanel1.Controls.Add(Me.LblQty)
        Me.WavesPanel1.Controls.Add(Me.LblProductName)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(123, 3)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(493, 124)
        Me.WavesPanel1.TabIndex = 0
        '
        'LblSize
        '
        Me.LblSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSize.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.LblSize.Location = New System.Drawing.Point(353, 84)
        Me.LblSize.Name = "LblSize"
        Me.LblSize.Size = New System.Drawing.Size(137, 24)
        Me.LblSize.TabIndex = 6
        Me.LblSize.Text = "Size"
        '
        'LblQty
        '
        Me.LblQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblQty.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblQty.Location = New System.Drawing.Point(10, 78)
        Me.LblQty.Name = "LblQty"
        Me.LblQty.Size = New System.Drawing.Size(337, 37)
        Me.LblQty.TabIndex = 8
        Me.LblQty.Text = "Qty: 1"
        '
        'LblProductName
        '
        Me.LblProductName.Font = New System.Drawing.Font("Arial", 19.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProductName.Location = New System.Drawing.Point(9, 5)
        Me.LblProductName.Name = "LblProductName"
        Me.LblProductName.Size = New System.Drawing.Size(509, 44)
        Me.LblProductName.TabIndex = 5
        Me.LblProductName.Text = "Product Name"
        '
        'WavesPanel2
        '
        Me.WavesPanel2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel2.BorderRadius = 0
        Me.WavesPanel2.BorderSize = 0
        Me.WavesPanel2.Controls.Add(Me.WavesPanel3)
        Me.WavesPanel2.Controls.Add(Me.LblRate)
        Me.WavesPanel2.Location = New System.Drawing.Point(622, 3)
        Me.WavesPanel2.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel2.Name = "WavesPanel2"
        Me.WavesPanel2.Size = New System.Drawing.Size(173, 124)
        Me.WavesPanel2.TabIndex = 1
        '
        'WavesPanel3
        '
        Me.WavesPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.WavesPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WavesPanel3.BorderRadius = 20
        Me.WavesPanel3.BorderSize = 0
        Me.WavesPanel3.Controls.Add(Me.LblAmount)
        Me.WavesPanel3.Location = New System.Drawing.Point(0, 8)
        Me.WavesPanel3.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel3.Name = "WavesPanel3"
        Me.WavesPanel3.Size = New System.Drawing.Size(172, 70)
        Me.WavesPanel3.TabIndex = 2
        '
        'LblAmount
        '
        Me.LblAmount.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAmount.ForeColor = System.Drawing.Color.Green
        Me.LblAmount.Location = New System.Drawing.Point(11, 3)
        Me.LblAmount.Name = "LblAmount"
        Me.LblAmount.Size = New System.Drawing.Size(153, 58)
        Me.LblAmount.TabIndex = 7
        Me.LblAmount.Text = "180.00"
        Me.LblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRate
        '
        Me.LblRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.LblRate.Location = New System.Drawing.Point(3, 94)
        Me.LblRate.Name = "LblRate"
        Me.LblRate.Size = New System.Drawing.Size(165, 21)
        Me.LblRate.TabIndex = 9
        Me.LblRate.Text = "180/unit"
        Me.LblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WavesPicBoxRC1
        '
        Me.WavesPicBoxRC1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WavesPicBoxRC1.BorderWidth = 2.0!
        Me.WavesPicBoxRC1.CornerRadiusBottomLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusBottomRight = 10
        Me.WavesPicBoxRC1.CornerRadiusTopLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusTopRight = 10
        Me.WavesPicBoxRC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPicBoxRC1.Location = New System.Drawing.Point(3, 3)
        Me.WavesPicBoxRC1.Name = "WavesPicBoxRC1"
        Me.WavesPicBoxRC1.Size = New System.Drawing.Size(114, 124)
        Me.WavesPicBoxRC1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.WavesPicBoxRC1.TabIndex = 2
        Me.WavesPicBoxRC1.TabStop = False
        '
        'LblDeleted
        '
        Me.LblDeleted.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblDeleted.BackColor = System.Drawing.Color.Transparent
        Me.LblDeleted.Font = New System.Drawing.Font("Arial", 19.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDeleted.ForeColor = System.Drawing.Color.White
        Me.LblDeleted.Location = New System.Drawing.Point(293, 52)
        Me.LblDeleted.Name = "LblDeleted"
        Me.LblDeleted.Size = New System.Drawing.Size(232, 46)
        Me.LblDeleted.TabIndex = 11
        Me.LblDeleted.Text = "Deleted"
        Me.LblDeleted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WavesPanel4
        '
        Me.WavesPanel4.BorderColor = System.Drawing.Color.Silver
        Me.WavesPanel4.BorderRadius = 40
        Me.WavesPanel4.BorderSize = 1
        Me.WavesPanel4.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel4.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel4.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.WavesPanel4.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel4.Name = "WavesPanel4"
        Me.WavesPanel4.Padding = New System.Windows.Forms.Padding(10)
        Me.WavesPanel4.Size = New System.Drawing.Size(819, 150)
        Me.WavesPanel4.TabIndex = 12
        '
        'CustomerDisplayBilledItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LblDeleted)
        Me.Controls.Add(Me.WavesPanel4)
        Me.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.Name = "CustomerDisplayBilledItem"
        Me.Size = New System.Drawing.Size(819, 150)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanel1.ResumeLayout(False)
        Me.WavesPanel2.ResumeLayout(False)
        Me.WavesPanel3.ResumeLayout(False)
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblDeleted As Label
    Friend WithEvents LblQty As Label
    Friend WithEvents LblSize As Label
    Friend WithEvents LblProductName As Label
    Friend WithEvents LblRate As Label
    Friend WithEvents LblAmount As Label
    Friend WithEvents WavesPanel1 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents WavesPanel2 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents WavesPanel3 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents WavesPicBoxRC1 As WavesPicBoxRC
    Friend WithEvents WavesPanel4 As WavesPanel
End Class
