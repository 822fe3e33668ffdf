<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerDisplayForm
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
        Me.components = New System.ComponentModel.Container()
        Me.FadeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ImageSlider = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SlideshowTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblTotalAmountFooter = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.WavesPanelRadius3 = New WavesPanelRadius()
        Me.WavesPanelRadius1 = New WavesPanelRadius()
        Me.WavesPanel1 = New WavesPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.WavesPanelRadius2 = New WavesPanelRadius()
        CType(Me.ImageSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanelRadius3.SuspendLayout()
        Me.WavesPanelRadius1.SuspendLayout()
        Me.WavesPanel1.SuspendLayout()
        Me.WavesPanelRadius2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageSlider
        '
        Me.ImageSlider.BackColor = System.Drawing.Color.White
        Me.ImageSlider.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImageSlider.Location = New System.Drawing.Point(777, 75)
        Me.ImageSlider.Margin = New System.Windows.Forms.Padding(0)
        Me.ImageSlider.Name = "ImageSlider"
        Me.TableLayoutPanel1.SetRowSpan(Me.ImageSlider, 2)
        Me.ImageSlider.Size = New System.Drawing.Size(414, 481)
        Me.ImageSlider.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImageSlider.TabIndex = 4
        Me.ImageSlider.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(42, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(193, 31)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "0.00"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(96, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 24)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Total Amount"
        '
        'SlideshowTimer
        '
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(73, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 22)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "0 item in your cart"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(73, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 25)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Your Order"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(24, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 25)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Our Offers"
        '
        'LblTotalAmountFooter
        '
        Me.LblTotalAmountFooter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTotalAmountFooter.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalAmountFooter.Font = New System.Drawing.Font("Arial", 19.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalAmountFooter.ForeColor = System.Drawing.Color.White
        Me.LblTotalAmountFooter.Location = New System.Drawing.Point(491, 1)
        Me.LblTotalAmountFooter.Name = "LblTotalAmountFooter"
        Me.LblTotalAmountFooter.Size = New System.Drawing.Size(254, 38)
        Me.LblTotalAmountFooter.TabIndex = 13
        Me.LblTotalAmountFooter.Text = "0.00"
        Me.LblTotalAmountFooter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(33, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 24)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Total Amount"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanelRadius3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanelRadius1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ImageSlider, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanelRadius2, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1191, 556)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'WavesPanelRadius3
        '
        Me.WavesPanelRadius3.BorderColor = System.Drawing.Color.Black
        Me.WavesPanelRadius3.BorderWidth = 1.0!
        Me.WavesPanelRadius3.Controls.Add(Me.Label6)
        Me.WavesPanelRadius3.Controls.Add(Me.LblTotalAmountFooter)
        Me.WavesPanelRadius3.CornerRadiusBottomLeft = 0
        Me.WavesPanelRadius3.CornerRadiusBottomRight = 0
        Me.WavesPanelRadius3.CornerRadiusTopLeft = 10
        Me.WavesPanelRadius3.CornerRadiusTopRight = 10
        Me.WavesPanelRadius3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanelRadius3.EnableGradient = True
        Me.WavesPanelRadius3.GradientAngle = 90.0!
        Me.WavesPanelRadius3.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.WavesPanelRadius3.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.WavesPanelRadius3.Location = New System.Drawing.Point(3, 509)
        Me.WavesPanelRadius3.Name = "WavesPanelRadius3"
        Me.WavesPanelRadius3.Size = New System.Drawing.Size(761, 44)
        Me.WavesPanelRadius3.TabIndex = 16
        '
        'WavesPanelRadius1
        '
        Me.WavesPanelRadius1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.WavesPanelRadius1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.WavesPanelRadius1.BorderWidth = 1.0!
        Me.WavesPanelRadius1.Controls.Add(Me.WavesPanel1)
        Me.WavesPanelRadius1.Controls.Add(Me.Label1)
        Me.WavesPanelRadius1.Controls.Add(Me.Label2)
        Me.WavesPanelRadius1.CornerRadiusBottomLeft = 0
        Me.WavesPanelRadius1.CornerRadiusBottomRight = 0
        Me.WavesPanelRadius1.CornerRadiusTopLeft = 10
        Me.WavesPanelRadius1.CornerRadiusTopRight = 10
        Me.WavesPanelRadius1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanelRadius1.EnableGradient = True
        Me.WavesPanelRadius1.GradientAngle = 90.0!
        Me.WavesPanelRadius1.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.WavesPanelRadius1.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.WavesPanelRadius1.Location = New System.Drawing.Point(3, 3)
        Me.WavesPanelRadius1.Name = "WavesPanelRadius1"
        Me.WavesPanelRadius1.Size = New System.Drawing.Size(761, 69)
        Me.WavesPanelRadius1.TabIndex = 14
        '
        'WavesPanel1
        '
        Me.WavesPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.WavesPanel1.BorderRadius = 20
        Me.WavesPanel1.BorderSize = 1
        Me.WavesPanel1.Controls.Add(Me.Label3)
        Me.WavesPanel1.Controls.Add(Me.Label4)
        Me.WavesPanel1.Location = New System.Drawing.Point(491, 4)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(246, 60)
        Me.WavesPanel1.TabIndex = 12
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 75)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(767, 431)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'WavesPanelRadius2
        '
        Me.WavesPanelRadius2.BorderColor = System.Drawing.Color.Black
        Me.WavesPanelRadius2.BorderWidth = 1.0!
        Me.WavesPanelRadius2.Controls.Add(Me.Label5)
        Me.WavesPanelRadius2.CornerRadiusBottomLeft = 0
        Me.WavesPanelRadius2.CornerRadiusBottomRight = 0
        Me.WavesPanelRadius2.CornerRadiusTopLeft = 10
        Me.WavesPanelRadius2.CornerRadiusTopRight = 10
        Me.WavesPanelRadius2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanelRadius2.EnableGradient = True
        Me.WavesPanelRadius2.GradientAngle = 90.0!
        Me.WavesPanelRadius2.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.WavesPanelRadius2.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.WavesPanelRadius2.Location = New System.Drawing.Point(780, 3)
        Me.WavesPanelRadius2.Name = "WavesPanelRadius2"
        Me.WavesPanelRadius2.Size = New System.Drawing.Size(408, 69)
        Me.WavesPanelRadius2.TabIndex = 15
        '
        'CustomerDisplayForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1191, 556)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CustomerDisplayForm"
        CType(Me.ImageSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanelRadius3.ResumeLayout(False)
        Me.WavesPanelRadius3.PerformLayout()
        Me.WavesPanelRadius1.ResumeLayout(False)
        Me.WavesPanelRadius1.PerformLayout()
        Me.WavesPanel1.ResumeLayout(False)
        Me.WavesPanel1.PerformLayout()
        Me.WavesPanelRadius2.ResumeLayout(False)
        Me.WavesPanelRadius2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FadeTimer As Timer
    Friend WithEvents ImageSlider As PictureBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents SlideshowTimer As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents LblTotalAmountFooter As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents WavesPanelRadius1 As WavesPanelRadius
    Friend WithEvents WavesPanelRadius3 As WavesPanelRadius
    Friend WithEvents WavesPanelRadius2 As WavesPanelRadius
    Friend WithEvents WavesPanel1 As WavesPanel
End Class
