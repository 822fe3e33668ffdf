<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CustomerDisplayBilledItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.WavesPanel1 = New WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ItemImage = New WavesPicBoxRC()
        Me.WavesPanel2 = New WavesPanel()
        Me.LblDeleted = New System.Windows.Forms.Label()
        Me.LblQty = New System.Windows.Forms.Label()
        Me.LblSize = New System.Windows.Forms.Label()
        Me.LblProductName = New System.Windows.Forms.Label()
        Me.WavesPanel3 = New WavesPanel()
        Me.LblRate = New System.Windows.Forms.Label()
        Me.WavesPanel4 = New WavesPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblAmount = New System.Windows.Forms.Label()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel2.SuspendLayout()
        Me.WavesPanel3.SuspendLayout()
        Me.WavesPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.Silver
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 1
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.WavesPanel1.Size = New System.Drawing.Size(765, 132)
        Me.WavesPanel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ItemImage, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel3, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(745, 112)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ItemImage
        '
        Me.ItemImage.BorderColor = System.Drawing.Color.White
        Me.ItemImage.BorderWidth = 2.0!
        Me.ItemImage.CornerRadiusBottomLeft = 10
        Me.ItemImage.CornerRadiusBottomRight = 10
        Me.ItemImage.CornerRadiusTopLeft = 10
        Me.ItemImage.CornerRadiusTopRight = 10
        Me.ItemImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemImage.Location = New System.Drawing.Point(3, 3)
        Me.ItemImage.Name = "ItemImage"
        Me.ItemImage.Size = New System.Drawing.Size(94, 106)
        Me.ItemImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ItemImage.TabIndex = 0
        Me.ItemImage.TabStop = False
        '
        'WavesPanel2
        '
        Me.WavesPanel2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel2.BorderRadius = 0
        Me.WavesPanel2.BorderSize = 0
        Me.WavesPanel2.Controls.Add(Me.LblDeleted)
        Me.WavesPanel2.Controls.Add(Me.LblQty)
        Me.WavesPanel2.Controls.Add(Me.LblSize)
        Me.WavesPanel2.Controls.Add(Me.LblProductName)
        Me.WavesPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel2.Location = New System.Drawing.Point(103, 3)
        Me.WavesPanel2.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel2.Name = "WavesPanel2"
        Me.WavesPanel2.Size = New System.Drawing.Size(509, 106)
        Me.WavesPanel2.TabIndex = 1
        '
        'LblDeleted
        '
        Me.LblDeleted.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblDeleted.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDeleted.ForeColor = System.Drawing.Color.White
        Me.LblDeleted.Location = New System.Drawing.Point(354, 76)
        Me.LblDeleted.Name = "LblDeleted"
        Me.LblDeleted.Size = New System.Drawing.Size(149, 24)
        Me.LblDeleted.TabIndex = 3
        Me.LblDeleted.Text = "Deleted"
        Me.LblDeleted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblQty
        '
        Me.LblQty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.LblQty.Location = New System.Drawing.Point(146, 36)
        Me.LblQty.Name = "LblQty"
        Me.LblQty.Size = New System.Drawing.Size(138, 24)
        Me.LblQty.TabIndex = 2
        Me.LblQty.Text = "Qty: 1"
        '
        'LblSize
        '
        Me.LblSize.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.LblSize.Location = New System.Drawing.Point(3, 36)
        Me.LblSize.Name = "LblSize"
        Me.LblSize.Size = New System.Drawing.Size(137, 24)
        Me.LblSize.TabIndex = 1
        Me.LblSize.Text = "Size"
        '
        'LblProductName
        '
        Me.LblProductName.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblProductName.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProductName.Location = New System.Drawing.Point(0, 0)
        Me.LblProductName.Name = "LblProductName"
        Me.LblProductName.Size = New System.Drawing.Size(509, 34)
        Me.LblProductName.TabIndex = 0
        Me.LblProductName.Text = "Product Name"
        '
        'WavesPanel3
        '
        Me.WavesPanel3.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel3.BorderRadius = 0
        Me.WavesPanel3.BorderSize = 0
        Me.WavesPanel3.Controls.Add(Me.LblRate)
        Me.WavesPanel3.Controls.Add(Me.WavesPanel4)
        Me.WavesPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel3.Location = New System.Drawing.Point(618, 3)
        Me.WavesPanel3.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel3.Name = "WavesPanel3"
        Me.WavesPanel3.Size = New System.Drawing.Size(124, 106)
        Me.WavesPanel3.TabIndex = 2
        '
        'LblRate
        '
        Me.LblRate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.LblRate.Location = New System.Drawing.Point(21, 60)
        Me.LblRate.Name = "LblRate"
        Me.LblRate.Size = New System.Drawing.Size(104, 21)
        Me.LblRate.TabIndex = 2
        Me.LblRate.Text = "180/unit"
        Me.LblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WavesPanel4
        '
        Me.WavesPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.WavesPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WavesPanel4.BorderRadius = 20
        Me.WavesPanel4.BorderSize = 1
        Me.WavesPanel4.Controls.Add(Me.Label5)
        Me.WavesPanel4.Controls.Add(Me.LblAmount)
        Me.WavesPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.WavesPanel4.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel4.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel4.Name = "WavesPanel4"
        Me.WavesPanel4.Size = New System.Drawing.Size(124, 57)
        Me.WavesPanel4.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(31, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Total Price"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblAmount
        '
        Me.LblAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblAmount.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAmount.Location = New System.Drawing.Point(0, 0)
        Me.LblAmount.Name = "LblAmount"
        Me.LblAmount.Size = New System.Drawing.Size(124, 34)
        Me.LblAmount.TabIndex = 1
        Me.LblAmount.Text = "180.00"
        Me.LblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CustomerDisplayBilledItem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.WavesPanel1)
        Me.MinimumSize = New System.Drawing.Size(638, 110)
        Me.Name = "CustomerDisplayBilledItem"
        Me.Size = New System.Drawing.Size(765, 132)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ItemImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel2.ResumeLayout(False)
        Me.WavesPanel3.ResumeLayout(False)
        Me.WavesPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ItemImage As WavesPicBoxRC
    Friend WithEvents WavesPanel2 As WavesPanel
    Friend WithEvents LblQty As Label
    Friend WithEvents LblSize As Label
    Friend WithEvents LblProductName As Label
    Friend WithEvents WavesPanel3 As WavesPanel
    Friend WithEvents WavesPanel4 As WavesPanel
    Friend WithEvents LblRate As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents LblAmount As Label
    Friend WithEvents LblDeleted As Label
End Class
