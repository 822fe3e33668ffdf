<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QrCodeUC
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
        Me.WavesPanel1 = New WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblAmount = New System.Windows.Forms.Label()
        Me.WavesPicBoxRC2 = New WavesPicBoxRC()
        Me.WavesPicBoxRC1 = New WavesPicBoxRC()
        Me.LblName = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.WavesPicBoxRC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BorderColor = System.Drawing.Color.Silver
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 2
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.WavesPanel1.Size = New System.Drawing.Size(421, 450)
        Me.WavesPanel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAmount, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPicBoxRC2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPicBoxRC1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(20, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(381, 440)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(78, 370)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Scan && pay with any UPI app"
        '
        'LblAmount
        '
        Me.LblAmount.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblAmount.AutoSize = True
        Me.LblAmount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAmount.Location = New System.Drawing.Point(125, 343)
        Me.LblAmount.Name = "LblAmount"
        Me.LblAmount.Size = New System.Drawing.Size(130, 24)
        Me.LblAmount.TabIndex = 4
        Me.LblAmount.Text = "Pay: 4350.00"
        '
        'WavesPicBoxRC2
        '
        Me.WavesPicBoxRC2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.WavesPicBoxRC2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WavesPicBoxRC2.BorderWidth = 1.0!
        Me.WavesPicBoxRC2.CornerRadiusBottomLeft = 10
        Me.WavesPicBoxRC2.CornerRadiusBottomRight = 10
        Me.WavesPicBoxRC2.CornerRadiusTopLeft = 10
        Me.WavesPicBoxRC2.CornerRadiusTopRight = 10
        Me.WavesPicBoxRC2.Image = My.Resources.Resources.waves_logo
        Me.WavesPicBoxRC2.Location = New System.Drawing.Point(162, 0)
        Me.WavesPicBoxRC2.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.WavesPicBoxRC2.Name = "WavesPicBoxRC2"
        Me.WavesPicBoxRC2.Size = New System.Drawing.Size(56, 50)
        Me.WavesPicBoxRC2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.WavesPicBoxRC2.TabIndex = 1
        Me.WavesPicBoxRC2.TabStop = False
        '
        'WavesPicBoxRC1
        '
        Me.WavesPicBoxRC1.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBoxRC1.BorderWidth = 0.0!
        Me.WavesPicBoxRC1.CornerRadiusBottomLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusBottomRight = 10
        Me.WavesPicBoxRC1.CornerRadiusTopLeft = 10
        Me.WavesPicBoxRC1.CornerRadiusTopRight = 10
        Me.WavesPicBoxRC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPicBoxRC1.Location = New System.Drawing.Point(20, 80)
        Me.WavesPicBoxRC1.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.WavesPicBoxRC1.Name = "WavesPicBoxRC1"
        Me.WavesPicBoxRC1.Size = New System.Drawing.Size(341, 260)
        Me.WavesPicBoxRC1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.WavesPicBoxRC1.TabIndex = 0
        Me.WavesPicBoxRC1.TabStop = False
        '
        'LblName
        '
        Me.LblName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblName.AutoSize = True
        Me.LblName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.Location = New System.Drawing.Point(114, 53)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(153, 23)
        Me.LblName.TabIndex = 2
        Me.LblName.Text = "Sample Company"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox4, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox3, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 393)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(375, 44)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox4.Image = My.Resources.Resources.phone_pay_icon
        Me.PictureBox4.Location = New System.Drawing.Point(282, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(90, 38)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox3.Image = My.Resources.Resources.bhim_icon
        Me.PictureBox3.Location = New System.Drawing.Point(189, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(87, 38)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.Image = My.Resources.Resources.g_pay_icon
        Me.PictureBox2.Location = New System.Drawing.Point(15, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 38)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.paytm_icon
        Me.PictureBox1.Location = New System.Drawing.Point(117, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(44, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'QrCodeUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.WavesPanel1)
        Me.Name = "QrCodeUC"
        Me.Size = New System.Drawing.Size(421, 450)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.WavesPicBoxRC2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBoxRC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents WavesPicBoxRC1 As WavesPicBoxRC
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents WavesPicBoxRC2 As WavesPicBoxRC
    Friend WithEvents LblName As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents LblAmount As Label
End Class
