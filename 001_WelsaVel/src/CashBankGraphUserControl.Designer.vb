<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashBankGraphUserControl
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.WavesPanel3 = New WavesPanel()
        Me.WavesPanel6 = New WavesPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.WavesPicBox6 = New WavesPicBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.WavesPicBox7 = New WavesPicBox()
        Me.WavesPicBox8 = New WavesPicBox()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.WavesPanel2 = New WavesPanel()
        Me.WavesPanel5 = New WavesPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.WavesPicBox5 = New WavesPicBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.WavesPicBox3 = New WavesPicBox()
        Me.WavesPicBox4 = New WavesPicBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.WavesPanel1 = New WavesPanel()
        Me.WavesPanel4 = New WavesPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WavesPicBox2 = New WavesPicBox()
        Me.WavesPicBox1 = New WavesPicBox()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanel3.SuspendLayout()
        Me.WavesPanel6.SuspendLayout()
        CType(Me.WavesPicBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel2.SuspendLayout()
        Me.WavesPanel5.SuspendLayout()
        CType(Me.WavesPicBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel1.SuspendLayout()
        Me.WavesPanel4.SuspendLayout()
        CType(Me.WavesPicBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(746, 442)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'WavesPanel3
        '
        Me.WavesPanel3.BackColor = System.Drawing.Color.White
        Me.WavesPanel3.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel3.BorderRadius = 40
        Me.WavesPanel3.BorderSize = 0
        Me.WavesPanel3.Controls.Add(Me.WavesPanel6)
        Me.WavesPanel3.Controls.Add(Me.Chart2)
        Me.WavesPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel3.Location = New System.Drawing.Point(381, 16)
        Me.WavesPanel3.Margin = New System.Windows.Forms.Padding(8, 16, 16, 8)
        Me.WavesPanel3.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel3.Name = "WavesPanel3"
        Me.WavesPanel3.Size = New System.Drawing.Size(349, 197)
        Me.WavesPanel3.TabIndex = 5
        '
        'WavesPanel6
        '
        Me.WavesPanel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPanel6.BackColor = System.Drawing.Color.White
        Me.WavesPanel6.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel6.BorderRadius = 10
        Me.WavesPanel6.BorderSize = 0
        Me.WavesPanel6.Controls.Add(Me.Label6)
        Me.WavesPanel6.Controls.Add(Me.WavesPicBox6)
        Me.WavesPanel6.Controls.Add(Me.Label7)
        Me.WavesPanel6.Controls.Add(Me.Label8)
        Me.WavesPanel6.Controls.Add(Me.WavesPicBox7)
        Me.WavesPanel6.Controls.Add(Me.WavesPicBox8)
        Me.WavesPanel6.Location = New System.Drawing.Point(122, 4)
        Me.WavesPanel6.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel6.Name = "WavesPanel6"
        Me.WavesPanel6.Size = New System.Drawing.Size(212, 24)
        Me.WavesPanel6.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(147, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Balance"
        '
        'WavesPicBox6
        '
        Me.WavesPicBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WavesPicBox6.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox6.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox6.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox6.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox6.BorderSize = 0
        Me.WavesPicBox6.GradientAngle = 50.0!
        Me.WavesPicBox6.Location = New System.Drawing.Point(136, 6)
        Me.WavesPicBox6.Name = "WavesPicBox6"
        Me.WavesPicBox6.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox6.TabIndex = 3
        Me.WavesPicBox6.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(82, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Credit"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Debit"
        '
        'WavesPicBox7
        '
        Me.WavesPicBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.WavesPicBox7.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox7.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox7.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox7.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox7.BorderSize = 0
        Me.WavesPicBox7.GradientAngle = 50.0!
        Me.WavesPicBox7.Location = New System.Drawing.Point(71, 6)
        Me.WavesPicBox7.Name = "WavesPicBox7"
        Me.WavesPicBox7.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox7.TabIndex = 0
        Me.WavesPicBox7.TabStop = False
        '
        'WavesPicBox8
        '
        Me.WavesPicBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(142, Byte), Integer))
        Me.WavesPicBox8.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox8.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox8.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox8.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox8.BorderSize = 0
        Me.WavesPicBox8.GradientAngle = 50.0!
        Me.WavesPicBox8.Location = New System.Drawing.Point(7, 6)
        Me.WavesPicBox8.Name = "WavesPicBox8"
        Me.WavesPicBox8.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox8.TabIndex = 0
        Me.WavesPicBox8.TabStop = False
        '
        'Chart2
        '
        Me.Chart2.BackColor = System.Drawing.Color.Transparent
        ChartArea1.AxisX.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Bisque
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.BlanchedAlmond
        ChartArea1.AxisX.MajorTickMark.LineWidth = 0
        ChartArea1.AxisX.MajorTickMark.Size = 0!
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.MajorTickMark.LineWidth = 0
        ChartArea1.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea1)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series1.ChartArea = "ChartArea1"
        Series1.Name = "Series1"
        Me.Chart2.Series.Add(Series1)
        Me.Chart2.Size = New System.Drawing.Size(349, 197)
        Me.Chart2.TabIndex = 2
        Me.Chart2.Text = "Sales"
        Title1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(78, Byte), Integer))
        Title1.Name = "Title1"
        Title1.ShadowColor = System.Drawing.Color.White
        Title1.Text = "Bank Status"
        Me.Chart2.Titles.Add(Title1)
        '
        'WavesPanel2
        '
        Me.WavesPanel2.BackColor = System.Drawing.Color.White
        Me.WavesPanel2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel2.BorderRadius = 40
        Me.WavesPanel2.BorderSize = 0
        Me.WavesPanel2.Controls.Add(Me.WavesPanel5)
        Me.WavesPanel2.Controls.Add(Me.Chart1)
        Me.WavesPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel2.Location = New System.Drawing.Point(16, 16)
        Me.WavesPanel2.Margin = New System.Windows.Forms.Padding(16, 16, 8, 8)
        Me.WavesPanel2.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel2.Name = "WavesPanel2"
        Me.WavesPanel2.Size = New System.Drawing.Size(349, 197)
        Me.WavesPanel2.TabIndex = 5
        '
        'WavesPanel5
        '
        Me.WavesPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPanel5.BackColor = System.Drawing.Color.White
        Me.WavesPanel5.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel5.BorderRadius = 10
        Me.WavesPanel5.BorderSize = 0
        Me.WavesPanel5.Controls.Add(Me.Label5)
        Me.WavesPanel5.Controls.Add(Me.WavesPicBox5)
        Me.WavesPanel5.Controls.Add(Me.Label3)
        Me.WavesPanel5.Controls.Add(Me.Label4)
        Me.WavesPanel5.Controls.Add(Me.WavesPicBox3)
        Me.WavesPanel5.Controls.Add(Me.WavesPicBox4)
        Me.WavesPanel5.Location = New System.Drawing.Point(123, 5)
        Me.WavesPanel5.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel5.Name = "WavesPanel5"
        Me.WavesPanel5.Size = New System.Drawing.Size(212, 24)
        Me.WavesPanel5.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(147, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Balance"
        '
        'WavesPicBox5
        '
        Me.WavesPicBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(156, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.WavesPicBox5.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox5.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox5.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox5.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox5.BorderSize = 0
        Me.WavesPicBox5.GradientAngle = 50.0!
        Me.WavesPicBox5.Location = New System.Drawing.Point(136, 6)
        Me.WavesPicBox5.Name = "WavesPicBox5"
        Me.WavesPicBox5.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox5.TabIndex = 3
        Me.WavesPicBox5.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(82, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Credit"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Debit"
        '
        'WavesPicBox3
        '
        Me.WavesPicBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.WavesPicBox3.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox3.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox3.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox3.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox3.BorderSize = 0
        Me.WavesPicBox3.GradientAngle = 50.0!
        Me.WavesPicBox3.Location = New System.Drawing.Point(71, 6)
        Me.WavesPicBox3.Name = "WavesPicBox3"
        Me.WavesPicBox3.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox3.TabIndex = 0
        Me.WavesPicBox3.TabStop = False
        '
        'WavesPicBox4
        '
        Me.WavesPicBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.WavesPicBox4.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox4.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox4.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox4.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox4.BorderSize = 0
        Me.WavesPicBox4.GradientAngle = 50.0!
        Me.WavesPicBox4.Location = New System.Drawing.Point(7, 6)
        Me.WavesPicBox4.Name = "WavesPicBox4"
        Me.WavesPicBox4.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox4.TabIndex = 0
        Me.WavesPicBox4.TabStop = False
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Transparent
        ChartArea2.AxisX.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.MajorTickMark.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.MajorTickMark.LineWidth = 0
        ChartArea2.AxisX.MajorTickMark.Size = 0!
        ChartArea2.AxisX.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.MajorTickMark.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.MajorTickMark.LineWidth = 0
        ChartArea2.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea2)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Series2.BackSecondaryColor = System.Drawing.Color.Transparent
        Series2.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series2.ChartArea = "ChartArea1"
        Series2.LabelBackColor = System.Drawing.Color.Transparent
        Series2.Name = "Series1"
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(349, 197)
        Me.Chart1.TabIndex = 3
        Me.Chart1.Text = "Cash Status"
        Title2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(78, Byte), Integer))
        Title2.Name = "Title1"
        Title2.ShadowColor = System.Drawing.Color.White
        Title2.Text = "Cash Status"
        Me.Chart1.Titles.Add(Title2)
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.WavesPanel1, 2)
        Me.WavesPanel1.Controls.Add(Me.WavesPanel4)
        Me.WavesPanel1.Controls.Add(Me.Chart3)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(16, 229)
        Me.WavesPanel1.Margin = New System.Windows.Forms.Padding(16, 8, 16, 16)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(38, 16)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(714, 197)
        Me.WavesPanel1.TabIndex = 5
        '
        'WavesPanel4
        '
        Me.WavesPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesPanel4.BackColor = System.Drawing.Color.White
        Me.WavesPanel4.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel4.BorderRadius = 10
        Me.WavesPanel4.BorderSize = 0
        Me.WavesPanel4.Controls.Add(Me.Label2)
        Me.WavesPanel4.Controls.Add(Me.Label1)
        Me.WavesPanel4.Controls.Add(Me.WavesPicBox2)
        Me.WavesPanel4.Controls.Add(Me.WavesPicBox1)
        Me.WavesPanel4.Location = New System.Drawing.Point(519, 7)
        Me.WavesPanel4.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel4.Name = "WavesPanel4"
        Me.WavesPanel4.Size = New System.Drawing.Size(165, 24)
        Me.WavesPanel4.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(93, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Purchase"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sale"
        '
        'WavesPicBox2
        '
        Me.WavesPicBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.WavesPicBox2.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox2.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox2.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox2.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox2.BorderSize = 0
        Me.WavesPicBox2.GradientAngle = 50.0!
        Me.WavesPicBox2.Location = New System.Drawing.Point(82, 6)
        Me.WavesPicBox2.Name = "WavesPicBox2"
        Me.WavesPicBox2.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox2.TabIndex = 0
        Me.WavesPicBox2.TabStop = False
        '
        'WavesPicBox1
        '
        Me.WavesPicBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WavesPicBox1.BorderCapStyle = System.Drawing.Drawing2D.DashCap.Flat
        Me.WavesPicBox1.BorderColor = System.Drawing.Color.RoyalBlue
        Me.WavesPicBox1.BorderColor2 = System.Drawing.Color.HotPink
        Me.WavesPicBox1.BorderLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.WavesPicBox1.BorderSize = 0
        Me.WavesPicBox1.GradientAngle = 50.0!
        Me.WavesPicBox1.Location = New System.Drawing.Point(7, 6)
        Me.WavesPicBox1.Name = "WavesPicBox1"
        Me.WavesPicBox1.Size = New System.Drawing.Size(11, 11)
        Me.WavesPicBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WavesPicBox1.TabIndex = 0
        Me.WavesPicBox1.TabStop = False
        '
        'Chart3
        '
        Me.Chart3.BackColor = System.Drawing.Color.Transparent
        ChartArea3.AxisX.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisX.MajorGrid.Enabled = False
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisX.MajorGrid.LineWidth = 0
        ChartArea3.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Cyan
        ChartArea3.AxisX.MajorTickMark.LineWidth = 0
        ChartArea3.AxisX.MajorTickMark.Size = 0!
        ChartArea3.AxisX.MinorGrid.LineColor = System.Drawing.Color.Blue
        ChartArea3.AxisX.MinorGrid.LineWidth = 10
        ChartArea3.AxisX.MinorTickMark.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea3.AxisX.MinorTickMark.LineWidth = 10
        ChartArea3.AxisX.MinorTickMark.Size = 10.0!
        ChartArea3.AxisX.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisY.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisY.MajorTickMark.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.AxisY.MajorTickMark.LineWidth = 0
        ChartArea3.AxisY.MinorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        ChartArea3.AxisY.MinorGrid.LineWidth = 10
        ChartArea3.AxisY.MinorTickMark.LineColor = System.Drawing.Color.Red
        ChartArea3.AxisY.MinorTickMark.LineWidth = 10
        ChartArea3.AxisY.MinorTickMark.Size = 10.0!
        ChartArea3.AxisY.TitleAlignment = System.Drawing.StringAlignment.Near
        ChartArea3.AxisY.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea3.BorderColor = System.Drawing.Color.White
        ChartArea3.BorderWidth = 2
        ChartArea3.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea3)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.Enabled = False
        Legend1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.Name = "Legend1"
        Legend1.TitleFont = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chart3.Legends.Add(Legend1)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Series3.BorderColor = System.Drawing.Color.White
        Series3.ChartArea = "ChartArea1"
        Series3.CustomProperties = "PointWidth=0.5"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Series4.BorderWidth = 5
        Series4.ChartArea = "ChartArea1"
        Series4.CustomProperties = "PointWidth=0.5"
        Series4.Legend = "Legend1"
        Series4.Name = "Series2"
        Series4.YValuesPerPoint = 4
        Me.Chart3.Series.Add(Series3)
        Me.Chart3.Series.Add(Series4)
        Me.Chart3.Size = New System.Drawing.Size(714, 197)
        Me.Chart3.TabIndex = 1
        Me.Chart3.Text = "Sales & Purchase"
        Title3.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(78, Byte), Integer))
        Title3.Name = "Title1"
        Title3.Text = "Sales & Purchase"
        Me.Chart3.Titles.Add(Title3)
        '
        'CashBankGraphUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "CashBankGraphUserControl"
        Me.Size = New System.Drawing.Size(746, 442)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanel3.ResumeLayout(False)
        Me.WavesPanel6.ResumeLayout(False)
        CType(Me.WavesPicBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel2.ResumeLayout(False)
        Me.WavesPanel5.ResumeLayout(False)
        CType(Me.WavesPicBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel1.ResumeLayout(False)
        Me.WavesPanel4.ResumeLayout(False)
        CType(Me.WavesPicBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Chart3 As Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Chart2 As Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart1 As Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents WavesPanel2 As WavesPanel
    Friend WithEvents WavesPanel3 As WavesPanel
    Friend WithEvents WavesPanel4 As WavesPanel
    Friend WithEvents WavesPicBox1 As WavesPicBox
    Friend WithEvents WavesPicBox2 As WavesPicBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents WavesPanel6 As WavesPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents WavesPicBox6 As WavesPicBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents WavesPicBox7 As WavesPicBox
    Friend WithEvents WavesPicBox8 As WavesPicBox
    Friend WithEvents WavesPanel5 As WavesPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents WavesPicBox5 As WavesPicBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents WavesPicBox3 As WavesPicBox
    Friend WithEvents WavesPicBox4 As WavesPicBox
End Class
