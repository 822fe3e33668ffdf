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
        components = New ComponentModel.Container()
        TableLayoutPanel1 = New TableLayoutPanel()
        WavesPanelRadius3 = New WavesPanelRadius()
        LblTotalAmountFooter = New Label()
        Label6 = New Label()
        WavesPanelRadius2 = New WavesPanelRadius()
        Label5 = New Label()
        WavesPanelRadius1 = New WavesPanelRadius()
        Label2 = New Label()
        WavesPanel1 = New WavesPanel()
        WavesPicBoxRC2 = New WavesPicBoxRC()
        Label4 = New Label()
        Label3 = New Label()
        Label1 = New Label()
        WavesPicBoxRC1 = New WavesPicBoxRC()
        FlowLayoutPanel1 = New FlowLayoutPanel()
        ImageSlider = New PictureBox()
        SlideshowTimer = New Timer(components)
        FadeTimer = New Timer(components)
        TableLayoutPanel1.SuspendLayout()
        WavesPanelRadius3.SuspendLayout()
        WavesPanelRadius2.SuspendLayout()
        WavesPanelRadius1.SuspendLayout()
        WavesPanel1.SuspendLayout()
        CType(WavesPicBoxRC2, ComponentModel.ISupportInitialize).BeginInit()
        CType(WavesPicBoxRC1, ComponentModel.ISupportInitialize).BeginInit()
        CType(ImageSlider, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.BackColor = Color.FromArgb(CByte(239), CByte(239), CByte(239))
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 10F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35F))
        TableLayoutPanel1.Controls.Add(WavesPanelRadius3, 0, 2)
        TableLayoutPanel1.Controls.Add(WavesPanelRadius2, 2, 0)
        TableLayoutPanel1.Controls.Add(WavesPanelRadius1, 0, 0)
        TableLayoutPanel1.Controls.Add(FlowLayoutPanel1, 0, 1)
        TableLayoutPanel1.Controls.Add(ImageSlider, 2, 1)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 3
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 75F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 50F))
        TableLayoutPanel1.Size = New Size(1006, 750)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' WavesPanelRadius3
        ' 
        WavesPanelRadius3.BackColor = Color.White
        WavesPanelRadius3.BorderColor = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius3.BorderWidth = 1F
        WavesPanelRadius3.Controls.Add(LblTotalAmountFooter)
        WavesPanelRadius3.Controls.Add(Label6)
        WavesPanelRadius3.CornerRadiusBottomLeft = 0
        WavesPanelRadius3.CornerRadiusBottomRight = 0
        WavesPanelRadius3.CornerRadiusTopLeft = 10
        WavesPanelRadius3.CornerRadiusTopRight = 10
        WavesPanelRadius3.Dock = DockStyle.Fill
        WavesPanelRadius3.EnableGradient = True
        WavesPanelRadius3.GradientAngle = 0F
        WavesPanelRadius3.GradientColor1 = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius3.GradientColor2 = Color.FromArgb(CByte(160), CByte(26), CByte(120))
        WavesPanelRadius3.Location = New Point(0, 700)
        WavesPanelRadius3.Margin = New Padding(0)
        WavesPanelRadius3.Name = "WavesPanelRadius3"
        WavesPanelRadius3.Size = New Size(647, 50)
        WavesPanelRadius3.TabIndex = 2
        ' 
        ' LblTotalAmountFooter
        ' 
        LblTotalAmountFooter.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LblTotalAmountFooter.BackColor = Color.Transparent
        LblTotalAmountFooter.Font = New Font("Arial", 16.2F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LblTotalAmountFooter.ForeColor = Color.White
        LblTotalAmountFooter.Location = New Point(419, 6)
        LblTotalAmountFooter.Name = "LblTotalAmountFooter"
        LblTotalAmountFooter.Size = New Size(193, 31)
        LblTotalAmountFooter.TabIndex = 5
        LblTotalAmountFooter.Text = "0.00"
        LblTotalAmountFooter.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.BackColor = Color.Transparent
        Label6.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label6.ForeColor = Color.White
        Label6.Location = New Point(27, 9)
        Label6.Name = "Label6"
        Label6.Size = New Size(135, 24)
        Label6.TabIndex = 4
        Label6.Text = "Total Amount"
        ' 
        ' WavesPanelRadius2
        ' 
        WavesPanelRadius2.BorderColor = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius2.BorderWidth = 1F
        WavesPanelRadius2.Controls.Add(Label5)
        WavesPanelRadius2.CornerRadiusBottomLeft = 0
        WavesPanelRadius2.CornerRadiusBottomRight = 0
        WavesPanelRadius2.CornerRadiusTopLeft = 10
        WavesPanelRadius2.CornerRadiusTopRight = 10
        WavesPanelRadius2.Dock = DockStyle.Fill
        WavesPanelRadius2.EnableGradient = True
        WavesPanelRadius2.GradientAngle = 0F
        WavesPanelRadius2.GradientColor1 = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius2.GradientColor2 = Color.FromArgb(CByte(160), CByte(26), CByte(120))
        WavesPanelRadius2.Location = New Point(657, 0)
        WavesPanelRadius2.Margin = New Padding(0)
        WavesPanelRadius2.Name = "WavesPanelRadius2"
        WavesPanelRadius2.Size = New Size(349, 75)
        WavesPanelRadius2.TabIndex = 1
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.BackColor = Color.Transparent
        Label5.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label5.ForeColor = Color.White
        Label5.Location = New Point(33, 16)
        Label5.Name = "Label5"
        Label5.Size = New Size(113, 25)
        Label5.TabIndex = 2
        Label5.Text = "Our Offers"
        ' 
        ' WavesPanelRadius1
        ' 
        WavesPanelRadius1.BorderColor = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius1.BorderWidth = 1F
        WavesPanelRadius1.Controls.Add(Label2)
        WavesPanelRadius1.Controls.Add(WavesPanel1)
        WavesPanelRadius1.Controls.Add(Label1)
        WavesPanelRadius1.Controls.Add(WavesPicBoxRC1)
        WavesPanelRadius1.CornerRadiusBottomLeft = 0
        WavesPanelRadius1.CornerRadiusBottomRight = 0
        WavesPanelRadius1.CornerRadiusTopLeft = 10
        WavesPanelRadius1.CornerRadiusTopRight = 10
        WavesPanelRadius1.Dock = DockStyle.Fill
        WavesPanelRadius1.EnableGradient = True
        WavesPanelRadius1.GradientAngle = 0F
        WavesPanelRadius1.GradientColor1 = Color.FromArgb(CByte(211), CByte(20), CByte(123))
        WavesPanelRadius1.GradientColor2 = Color.FromArgb(CByte(160), CByte(26), CByte(120))
        WavesPanelRadius1.Location = New Point(0, 0)
        WavesPanelRadius1.Margin = New Padding(0)
        WavesPanelRadius1.Name = "WavesPanelRadius1"
        WavesPanelRadius1.Size = New Size(647, 75)
        WavesPanelRadius1.TabIndex = 0
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.BackColor = Color.Transparent
        Label2.Font = New Font("Arial Narrow", 10.2F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.White
        Label2.Location = New Point(80, 34)
        Label2.Name = "Label2"
        Label2.Size = New Size(135, 22)
        Label2.TabIndex = 2
        Label2.Text = "0 item in your cart"
        ' 
        ' WavesPanel1
        ' 
        WavesPanel1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        WavesPanel1.BackColor = Color.White
        WavesPanel1.BorderColor = Color.PaleVioletRed
        WavesPanel1.BorderRadius = 20
        WavesPanel1.BorderSize = 1
        WavesPanel1.Controls.Add(WavesPicBoxRC2)
        WavesPanel1.Controls.Add(Label4)
        WavesPanel1.Controls.Add(Label3)
        WavesPanel1.Location = New Point(376, 5)
        WavesPanel1.MinimumSize = New Size(50, 20)
        WavesPanel1.Name = "WavesPanel1"
        WavesPanel1.Size = New Size(243, 57)
        WavesPanel1.TabIndex = 3
        ' 
        ' WavesPicBoxRC2
        ' 
        WavesPicBoxRC2.BackColor = Color.FromArgb(CByte(160), CByte(26), CByte(120))
        WavesPicBoxRC2.BorderColor = Color.FromArgb(CByte(160), CByte(26), CByte(120))
        WavesPicBoxRC2.BorderWidth = 2F
        WavesPicBoxRC2.CornerRadiusBottomLeft = 10
        WavesPicBoxRC2.CornerRadiusBottomRight = 10
        WavesPicBoxRC2.CornerRadiusTopLeft = 10
        WavesPicBoxRC2.CornerRadiusTopRight = 10
        WavesPicBoxRC2.Image = My.Resources.Resources.Bill
        WavesPicBoxRC2.Location = New Point(11, 7)
        WavesPicBoxRC2.Name = "WavesPicBoxRC2"
        WavesPicBoxRC2.Padding = New Padding(5)
        WavesPicBoxRC2.Size = New Size(33, 34)
        WavesPicBoxRC2.SizeMode = PictureBoxSizeMode.Zoom
        WavesPicBoxRC2.TabIndex = 4
        WavesPicBoxRC2.TabStop = False
        ' 
        ' Label4
        ' 
        Label4.BackColor = Color.Transparent
        Label4.Font = New Font("Arial", 16.2F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.ForeColor = Color.Black
        Label4.Location = New Point(41, 24)
        Label4.Name = "Label4"
        Label4.Size = New Size(193, 31)
        Label4.TabIndex = 3
        Label4.Text = "0.00"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.BackColor = Color.Transparent
        Label3.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.Black
        Label3.Location = New Point(95, 3)
        Label3.Name = "Label3"
        Label3.Size = New Size(135, 24)
        Label3.TabIndex = 2
        Label3.Text = "Total Amount"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = Color.Transparent
        Label1.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.White
        Label1.Location = New Point(78, 8)
        Label1.Name = "Label1"
        Label1.Size = New Size(118, 25)
        Label1.TabIndex = 1
        Label1.Text = "Your Order"
        ' 
        ' WavesPicBoxRC1
        ' 
        WavesPicBoxRC1.BackColor = Color.FromArgb(CByte(153), CByte(194), CByte(32))
        WavesPicBoxRC1.BorderColor = Color.FromArgb(CByte(153), CByte(194), CByte(32))
        WavesPicBoxRC1.BorderWidth = 2F
        WavesPicBoxRC1.CornerRadiusBottomLeft = 10
        WavesPicBoxRC1.CornerRadiusBottomRight = 10
        WavesPicBoxRC1.CornerRadiusTopLeft = 10
        WavesPicBoxRC1.CornerRadiusTopRight = 10
        WavesPicBoxRC1.Location = New Point(31, 22)
        WavesPicBoxRC1.Name = "WavesPicBoxRC1"
        WavesPicBoxRC1.Size = New Size(30, 30)
        WavesPicBoxRC1.TabIndex = 0
        WavesPicBoxRC1.TabStop = False
        ' 
        ' FlowLayoutPanel1
        ' 
        FlowLayoutPanel1.BackColor = Color.White
        FlowLayoutPanel1.Dock = DockStyle.Fill
        FlowLayoutPanel1.Location = New Point(0, 75)
        FlowLayoutPanel1.Margin = New Padding(0)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New Size(647, 625)
        FlowLayoutPanel1.TabIndex = 3
        ' 
        ' ImageSlider
        ' 
        ImageSlider.BackColor = Color.White
        ImageSlider.Dock = DockStyle.Fill
        ImageSlider.Location = New Point(657, 75)
        ImageSlider.Margin = New Padding(0)
        ImageSlider.Name = "ImageSlider"
        TableLayoutPanel1.SetRowSpan(ImageSlider, 2)
        ImageSlider.Size = New Size(349, 675)
        ImageSlider.SizeMode = PictureBoxSizeMode.Zoom
        ImageSlider.TabIndex = 4
        ImageSlider.TabStop = False
        ' 
        ' SlideshowTimer
        ' 
        ' 
        ' FadeTimer
        ' 
        ' 
        ' CustomerDisplayForm
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.FromArgb(CByte(239), CByte(239), CByte(239))
        ClientSize = New Size(1006, 750)
        ControlBox = False
        Controls.Add(TableLayoutPanel1)
        Name = "CustomerDisplayForm"
        TableLayoutPanel1.ResumeLayout(False)
        WavesPanelRadius3.ResumeLayout(False)
        WavesPanelRadius3.PerformLayout()
        WavesPanelRadius2.ResumeLayout(False)
        WavesPanelRadius2.PerformLayout()
        WavesPanelRadius1.ResumeLayout(False)
        WavesPanelRadius1.PerformLayout()
        WavesPanel1.ResumeLayout(False)
        WavesPanel1.PerformLayout()
        CType(WavesPicBoxRC2, ComponentModel.ISupportInitialize).EndInit()
        CType(WavesPicBoxRC1, ComponentModel.ISupportInitialize).EndInit()
        CType(ImageSlider, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents WavesPanelRadius1 As WavesPanelRadius
    Friend WithEvents WavesPanelRadius2 As WavesPanelRadius
    Friend WithEvents WavesPanelRadius3 As WavesPanelRadius
    Friend WithEvents WavesPicBoxRC1 As WavesPicBoxRC
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents WavesPicBoxRC2 As WavesPicBoxRC
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ImageSlider As PictureBox
    Friend WithEvents SlideshowTimer As Timer
    Friend WithEvents FadeTimer As Timer
    Friend WithEvents LblTotalAmountFooter As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
End Class
