<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DebtorCreditorsGraphsUserControl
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
        Me.chartDebtors = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.WavesPanel2 = New WelsaVel.WavesPanel()
        Me.WavesPanel6 = New WelsaVel.WavesPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.WavesPicBox6 = New WelsaVel.WavesPicBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.WavesPicBox7 = New WelsaVel.WavesPicBox()
        Me.WavesPicBox8 = New WelsaVel.WavesPicBox()
        Me.ChartCreditors = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.WavesPanel1 = New WelsaVel.WavesPanel()
        Me.WavesPanel5 = New WelsaVel.WavesPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.WavesPicBox5 = New WelsaVel.WavesPicBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.WavesPicBox3 = New WelsaVel.WavesPicBox()
        Me.WavesPicBox4 = New WelsaVel.WavesPicBox()
        CType(Me.chartDebtors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanel2.SuspendLayout()
        Me.WavesPanel6.SuspendLayout()
        CType(Me.WavesPicBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartCreditors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel1.SuspendLayout()
        Me.WavesPanel5.SuspendLayout()
        CType(Me.WavesPicBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WavesPicBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chartDebtors
        '
        Me.chartDebtors.BackColor = System.Drawing.Color.Transparent
        ChartArea1.AxisX.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorTickMark.LineWidth = 0
        ChartArea1.AxisX.MajorTickMark.Size = 0.0!
        ChartArea1.AxisY.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea1.AxisY.MajorTickMark.LineWidth = 0
        ChartArea1.Name = "ChartArea1"
        Me.chartDebtors.ChartAreas.Add(ChartArea1)
        Me.chartDebtors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartDebtors.Location = New System.Drawing.Point(0, 0)
        Me.chartDebtors.Name = "chartDebtors"
        Me.chartDebtors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Series1.ChartArea = "ChartArea1"
        Series1.Name = "Series1"
        Me.chartDebtors.Series.Add(Series1)
        Me.chartDebtors.Size = New System.Drawing.Size(661, 179)
        Me.chartDebtors.TabIndex = 3
        Me.chartDebtors.Text = "Debtor"
        Title1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "Title1"
        Title1.Text = "Debtors"
        Me.chartDebtors.Titles.Add(Title1)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(693, 406)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'WavesPanel2
        '
        Me.WavesPanel2.BackColor = System.Drawing.Color.White
        Me.WavesPanel2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel2.BorderRadius = 40
        Me.WavesPanel2.BorderSize = 0
        Me.WavesPanel2.Controls.Add(Me.WavesPanel6)
        Me.WavesPanel2.Controls.Add(Me.ChartCreditors)
        Me.WavesPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel2.Location = New System.Drawing.Point(16, 211)
        Me.WavesPanel2.Margin = New System.Windows.Forms.Padding(16, 8, 16, 16)
        Me.WavesPanel2.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel2.Name = "WavesPanel2"
        Me.WavesPanel2.Size = New System.Drawing.Size(661, 179)
        Me.WavesPanel2.TabIndex = 7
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
        Me.WavesPanel6.Location = New System.Drawing.Point(421, 5)
        Me.WavesPanel6.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel6.Name = "WavesPanel6"
        Me.WavesPanel6.Size = New System.Drawing.Size(212, 24)
        Me.WavesPanel6.TabIndex = 6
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
        'ChartCreditors
        '
        Me.ChartCreditors.BackColor = System.Drawing.Color.Transparent
        ChartArea2.AxisX.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorTickMark.LineWidth = 0
        ChartArea2.AxisX.MajorTickMark.Size = 0.0!
        ChartArea2.AxisY.LabelStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(176, Byte), Integer))
        ChartArea2.AxisY.MajorTickMark.LineWidth = 0
        ChartArea2.Name = "ChartArea1"
        Me.ChartCreditors.ChartAreas.Add(ChartArea2)
        Me.ChartCreditors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartCreditors.Location = New System.Drawing.Point(0, 0)
        Me.ChartCreditors.Name = "ChartCreditors"
        Me.ChartCreditors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Series2.ChartArea = "ChartArea1"
        Series2.Name = "Series1"
        Me.ChartCreditors.Series.Add(Series2)
        Me.ChartCreditors.Size = New System.Drawing.Size(661, 179)
        Me.ChartCreditors.TabIndex = 3
        Me.ChartCreditors.Text = "Creditors"
        Title2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Title2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title2.Name = "Title1"
        Title2.Text = "Creditors"
        Me.ChartCreditors.Titles.Add(Title2)
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.WavesPanel5)
        Me.WavesPanel1.Controls.Add(Me.chartDebtors)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(16, 16)
        Me.WavesPanel1.Margin = New System.Windows.Forms.Padding(16, 16, 16, 8)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(661, 179)
        Me.WavesPanel1.TabIndex = 6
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
        Me.WavesPanel5.Location = New System.Drawing.Point(423, 3)
        Me.WavesPanel5.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel5.Name = "WavesPanel5"
        Me.WavesPanel5.Size = New System.Drawing.Size(212, 24)
        Me.WavesPanel5.TabIndex = 5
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
        'DebtorCreditorsGraphsUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "DebtorCreditorsGraphsUserControl"
        Me.Size = New System.Drawing.Size(693, 406)
        CType(Me.chartDebtors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanel2.ResumeLayout(False)
        Me.WavesPanel6.ResumeLayout(False)
        CType(Me.WavesPicBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartCreditors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel1.ResumeLayout(False)
        Me.WavesPanel5.ResumeLayout(False)
        CType(Me.WavesPicBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WavesPicBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chartDebtors As DataVisualization.Charting.Chart
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents WavesPanel2 As WavesPanel
    Friend WithEvents ChartCreditors As DataVisualization.Charting.Chart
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
