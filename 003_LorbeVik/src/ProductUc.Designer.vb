<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProductUC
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
        Me.WavesPanel1 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.LblName1 = New WavesControlsLib.WavesControls.GalsaNo()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblMrp = New WavesControlsLib.WavesControls.GalsaNo()
        Me.WavesPanel2 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LblNameHindi = New WavesControlsLib.WavesControls.GalsaNo()
        Me.LblRate = New WavesControlsLib.WavesControls.GalsaNo()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.WavesPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 1
        Me.WavesPanel1.Controls.Add(Me.LblName1)
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(4, 4)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(5, 15, 5, 15)
        Me.WavesPanel1.Size = New System.Drawing.Size(277, 352)
        Me.WavesPanel1.TabIndex = 0
        '
        'LblName1
        '
        Me.LblName1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblName1.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.LblName1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblName1.BorderRadius = 20
        Me.LblName1.BorderSize = 0
        Me.LblName1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName1.Location = New System.Drawing.Point(172, 0)
        Me.LblName1.Margin = New System.Windows.Forms.Padding(3, 0, 50, 0)
        Me.LblName1.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblName1.Name = "LblName1"
        Me.LblName1.Padding = New System.Windows.Forms.Padding(10, 0, 2, 0)
        Me.LblName1.Size = New System.Drawing.Size(88, 24)
        Me.LblName1.TabIndex = 6
        Me.LblName1.Text = "Aaloo"
        Me.LblName1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblMrp, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNameHindi, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRate, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 15)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(267, 322)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'LblMrp
        '
        Me.LblMrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.LblMrp.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblMrp.BorderRadius = 20
        Me.LblMrp.BorderSize = 0
        Me.LblMrp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblMrp.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMrp.Location = New System.Drawing.Point(0, 292)
        Me.LblMrp.Margin = New System.Windows.Forms.Padding(0)
        Me.LblMrp.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblMrp.Name = "LblMrp"
        Me.LblMrp.Size = New System.Drawing.Size(133, 30)
        Me.LblMrp.TabIndex = 3
        Me.LblMrp.Text = "0.00"
        Me.LblMrp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WavesPanel2
        '
        Me.WavesPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPanel2.BorderColor = System.Drawing.Color.Transparent
        Me.WavesPanel2.BorderRadius = 40
        Me.WavesPanel2.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.WavesPanel2, 2)
        Me.WavesPanel2.Controls.Add(Me.PictureBox1)
        Me.WavesPanel2.Location = New System.Drawing.Point(3, 3)
        Me.WavesPanel2.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel2.Name = "WavesPanel2"
        Me.WavesPanel2.Size = New System.Drawing.Size(261, 246)
        Me.WavesPanel2.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = Global.LorbeVik.My.Resources.Resources.POTATO
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(218, 205)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'LblNameHindi
        '
        Me.LblNameHindi.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.LblNameHindi.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblNameHindi.BorderRadius = 20
        Me.LblNameHindi.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblNameHindi, 2)
        Me.LblNameHindi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNameHindi.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNameHindi.Location = New System.Drawing.Point(0, 252)
        Me.LblNameHindi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNameHindi.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblNameHindi.Name = "LblNameHindi"
        Me.LblNameHindi.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.LblNameHindi.Size = New System.Drawing.Size(267, 40)
        Me.LblNameHindi.TabIndex = 2
        Me.LblNameHindi.Text = "आलू "
        Me.LblNameHindi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblRate
        '
        Me.LblRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.LblRate.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblRate.BorderRadius = 20
        Me.LblRate.BorderSize = 0
        Me.LblRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRate.Location = New System.Drawing.Point(133, 292)
        Me.LblRate.Margin = New System.Windows.Forms.Padding(0)
        Me.LblRate.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblRate.Name = "LblRate"
        Me.LblRate.Size = New System.Drawing.Size(134, 30)
        Me.LblRate.TabIndex = 4
        Me.LblRate.Text = "0.00"
        Me.LblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProductUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.WavesPanel1)
        Me.Name = "ProductUC"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Size = New System.Drawing.Size(285, 360)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WavesPanel1 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents WavesPanel2 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LblNameHindi As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents LblRate As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents LblMrp As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblName1 As WavesControlsLib.WavesControls.GalsaNo
End Class
