Partial Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblTitle As Label
    Friend WithEvents LblGstin As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblCompname As Label
    Friend WithEvents LblYear As Label
    Friend WithEvents LblPeriod As Label
    Friend WithEvents LblBack As GalsaNo
    Friend WithEvents LblView As GalsaNo
    Friend WithEvents LblPrint As GalsaNo
    Friend WithEvents LblExcel As GalsaNo
    Friend WithEvents LblTemplate As GalsaNo
    Friend WithEvents DGV As DataGridView
    Friend WithEvents HeadDGV As DataGridView
    Public WithEvents PanelTaxable As Panel
    Public WithEvents PanelSgst As Panel
    Public WithEvents PanelCgst As Panel
    Public WithEvents PanelIgst As Panel
    Public WithEvents PanelCess As Panel
    Public WithEvents PanelNumber As Panel
    Public WithEvents PanelSerial As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LblJson As GalsaNo

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblGstin = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblCompname = New System.Windows.Forms.Label()
        Me.LblYear = New System.Windows.Forms.Label()
        Me.LblPeriod = New System.Windows.Forms.Label()
        Me.LblBack = New GalsaNo()
        Me.LblView = New GalsaNo()
        Me.LblPrint = New GalsaNo()
        Me.LblExcel = New GalsaNo()
        Me.LblTemplate = New GalsaNo()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.HeadDGV = New System.Windows.Forms.DataGridView()
        Me.PanelTaxable = New System.Windows.Forms.Panel()
        Me.PanelSgst = New System.Windows.Forms.Panel()
        Me.PanelCgst = New System.Windows.Forms.Panel()
        Me.PanelIgst = New System.Windows.Forms.Panel()
        Me.PanelCess = New System.Windows.Forms.Panel()
        Me.PanelNumber = New System.Windows.Forms.Panel()
        Me.PanelSerial = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblJson = New GalsaNo()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(1097, 43)
        Me.LblTitle.TabIndex = 12
        Me.LblTitle.Text = "GST RETURN"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblGstin
        '
        Me.LblGstin.AutoSize = True
        Me.LblGstin.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblGstin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblGstin.Font = New System.Drawing.Font("Consolas", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGstin.Location = New System.Drawing.Point(4, 2)
        Me.LblGstin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblGstin.Name = "LblGstin"
        Me.LblGstin.Size = New System.Drawing.Size(29, 37)
        Me.LblGstin.TabIndex = 1
        Me.LblGstin.Text = "-"
        Me.LblGstin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LblCompname, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblYear, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPeriod, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblGstin, 0, 0)
        Me.TableLayoutPanel1.ForeColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(532, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(563, 35)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'LblCompname
        '
        Me.LblCompname.AutoSize = True
        Me.LblCompname.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblCompname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCompname.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompname.Location = New System.Drawing.Point(103, 2)
        Me.LblCompname.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCompname.Name = "LblCompname"
        Me.LblCompname.Size = New System.Drawing.Size(456, 37)
        Me.LblCompname.TabIndex = 4
        Me.LblCompname.Text = "-"
        Me.LblCompname.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblYear
        '
        Me.LblYear.AutoSize = True
        Me.LblYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblYear.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblYear.Location = New System.Drawing.Point(71, 2)
        Me.LblYear.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.Size = New System.Drawing.Size(26, 37)
        Me.LblYear.TabIndex = 3
        Me.LblYear.Text = "-"
        Me.LblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPeriod
        '
        Me.LblPeriod.AutoSize = True
        Me.LblPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPeriod.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPeriod.Location = New System.Drawing.Point(39, 2)
        Me.LblPeriod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblPeriod.Name = "LblPeriod"
        Me.LblPeriod.Size = New System.Drawing.Size(26, 37)
        Me.LblPeriod.TabIndex = 2
        Me.LblPeriod.Text = "-"
        Me.LblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBack
        '
        Me.LblBack.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblBack.BackColor = System.Drawing.Color.DimGray
        Me.LblBack.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblBack.BorderRadius = 15
        Me.LblBack.BorderSize = 0
        Me.LblBack.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBack.ForeColor = System.Drawing.Color.White
        Me.LblBack.Image = My.Resources.Resources.home_48px
        Me.LblBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblBack.Location = New System.Drawing.Point(896, 6)
        Me.LblBack.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBack.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblBack.Name = "LblBack"
        Me.LblBack.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblBack.Size = New System.Drawing.Size(170, 46)
        Me.LblBack.TabIndex = 20
        Me.LblBack.Text = "Home" & vbCrLf & "( Esc )"
        Me.LblBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblView
        '
        Me.LblView.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblView.BackColor = System.Drawing.Color.DimGray
        Me.LblView.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblView.BorderRadius = 15
        Me.LblView.BorderSize = 0
        Me.LblView.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblView.ForeColor = System.Drawing.Color.White
        Me.LblView.Image = My.Resources.Resources.sheet_of_paper_48px
        Me.LblView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblView.Location = New System.Drawing.Point(716, 6)
        Me.LblView.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblView.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblView.Name = "LblView"
        Me.LblView.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblView.Size = New System.Drawing.Size(170, 46)
        Me.LblView.TabIndex = 19
        Me.LblView.Text = "View Draft " & vbCrLf & "( Ctrl+V )"
        Me.LblView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPrint
        '
        Me.LblPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblPrint.BackColor = System.Drawing.Color.DimGray
        Me.LblPrint.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblPrint.BorderRadius = 15
        Me.LblPrint.BorderSize = 0
        Me.LblPrint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrint.ForeColor = System.Drawing.Color.White
        Me.LblPrint.Image = My.Resources.Resources.print_48px
        Me.LblPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPrint.Location = New System.Drawing.Point(538, 6)
        Me.LblPrint.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblPrint.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblPrint.Size = New System.Drawing.Size(170, 46)
        Me.LblPrint.TabIndex = 18
        Me.LblPrint.Text = "Print Draft " & vbCrLf & "( Ctrl+P )"
        Me.LblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExcel
        '
        Me.LblExcel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblExcel.BackColor = System.Drawing.Color.DimGray
        Me.LblExcel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblExcel.BorderRadius = 15
        Me.LblExcel.BorderSize = 0
        Me.LblExcel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExcel.ForeColor = System.Drawing.Color.White
        Me.LblExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.LblExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblExcel.Location = New System.Drawing.Point(360, 6)
        Me.LblExcel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblExcel.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblExcel.Name = "LblExcel"
        Me.LblExcel.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblExcel.Size = New System.Drawing.Size(170, 46)
        Me.LblExcel.TabIndex = 17
        Me.LblExcel.Text = "Export to Excel " & vbCrLf & "( Ctrl+E )"
        Me.LblExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTemplate
        '
        Me.LblTemplate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblTemplate.BackColor = System.Drawing.Color.DimGray
        Me.LblTemplate.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblTemplate.BorderRadius = 15
        Me.LblTemplate.BorderSize = 0
        Me.LblTemplate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTemplate.ForeColor = System.Drawing.Color.White
        Me.LblTemplate.Image = My.Resources.Resources.spreadsheet_48px
        Me.LblTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblTemplate.Location = New System.Drawing.Point(182, 6)
        Me.LblTemplate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTemplate.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblTemplate.Name = "LblTemplate"
        Me.LblTemplate.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblTemplate.Size = New System.Drawing.Size(170, 46)
        Me.LblTemplate.TabIndex = 16
        Me.LblTemplate.Text = "Create Template " & vbCrLf & "( Ctrl+T )"
        Me.LblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.GridColor = System.Drawing.Color.Black
        Me.DGV.Location = New System.Drawing.Point(3, 195)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.RowTemplate.Height = 30
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(1136, 170)
        Me.DGV.TabIndex = 15
        Me.DGV.TabStop = False
        '
        'HeadDGV
        '
        Me.HeadDGV.AllowUserToAddRows = False
        Me.HeadDGV.AllowUserToDeleteRows = False
        Me.HeadDGV.AllowUserToResizeColumns = False
        Me.HeadDGV.AllowUserToResizeRows = False
        Me.HeadDGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HeadDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HeadDGV.ColumnHeadersVisible = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HeadDGV.DefaultCellStyle = DataGridViewCellStyle3
        Me.HeadDGV.Enabled = False
        Me.HeadDGV.GridColor = System.Drawing.Color.Black
        Me.HeadDGV.Location = New System.Drawing.Point(4, 121)
        Me.HeadDGV.MultiSelect = False
        Me.HeadDGV.Name = "HeadDGV"
        Me.HeadDGV.ReadOnly = True
        Me.HeadDGV.RowHeadersVisible = False
        Me.HeadDGV.RowHeadersWidth = 51
        Me.HeadDGV.RowTemplate.Height = 50
        Me.HeadDGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.HeadDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.HeadDGV.Size = New System.Drawing.Size(1061, 70)
        Me.HeadDGV.TabIndex = 14
        Me.HeadDGV.TabStop = False
        '
        'PanelTaxable
        '
        Me.PanelTaxable.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelTaxable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTaxable.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelTaxable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelTaxable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelTaxable.Location = New System.Drawing.Point(467, 166)
        Me.PanelTaxable.Name = "PanelTaxable"
        Me.PanelTaxable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelTaxable.Size = New System.Drawing.Size(1, 389)
        Me.PanelTaxable.TabIndex = 98
        '
        'PanelSgst
        '
        Me.PanelSgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelSgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelSgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelSgst.Location = New System.Drawing.Point(572, 166)
        Me.PanelSgst.Name = "PanelSgst"
        Me.PanelSgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelSgst.TabIndex = 99
        '
        'PanelCgst
        '
        Me.PanelCgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelCgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelCgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelCgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelCgst.Location = New System.Drawing.Point(640, 166)
        Me.PanelCgst.Name = "PanelCgst"
        Me.PanelCgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelCgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelCgst.TabIndex = 100
        '
        'PanelIgst
        '
        Me.PanelIgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelIgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelIgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelIgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelIgst.Location = New System.Drawing.Point(759, 166)
        Me.PanelIgst.Name = "PanelIgst"
        Me.PanelIgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelIgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelIgst.TabIndex = 101
        '
        'PanelCess
        '
        Me.PanelCess.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelCess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCess.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelCess.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelCess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelCess.Location = New System.Drawing.Point(898, 166)
        Me.PanelCess.Name = "PanelCess"
        Me.PanelCess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelCess.Size = New System.Drawing.Size(1, 389)
        Me.PanelCess.TabIndex = 102
        '
        'PanelNumber
        '
        Me.PanelNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelNumber.Location = New System.Drawing.Point(390, 166)
        Me.PanelNumber.Name = "PanelNumber"
        Me.PanelNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelNumber.Size = New System.Drawing.Size(1, 389)
        Me.PanelNumber.TabIndex = 103
        '
        'PanelSerial
        '
        Me.PanelSerial.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSerial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelSerial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelSerial.Location = New System.Drawing.Point(49, 166)
        Me.PanelSerial.Name = "PanelSerial"
        Me.PanelSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSerial.Size = New System.Drawing.Size(1, 389)
        Me.PanelSerial.TabIndex = 104
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.Controls.Add(Me.LblJson, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblPrint, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblView, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblBack, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblExcel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblTemplate, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 50)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1073, 58)
        Me.TableLayoutPanel2.TabIndex = 105
        '
        'LblJson
        '
        Me.LblJson.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblJson.BackColor = System.Drawing.Color.DimGray
        Me.LblJson.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblJson.BorderRadius = 15
        Me.LblJson.BorderSize = 0
        Me.LblJson.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblJson.ForeColor = System.Drawing.Color.White
        Me.LblJson.Image = My.Resources.Resources.JSON_icon
        Me.LblJson.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblJson.Location = New System.Drawing.Point(4, 6)
        Me.LblJson.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblJson.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblJson.Name = "LblJson"
        Me.LblJson.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblJson.Size = New System.Drawing.Size(170, 46)
        Me.LblJson.TabIndex = 21
        Me.LblJson.Text = "Create JSON " & vbCrLf & "( Ctrl+J )"
        Me.LblJson.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GstR1R2Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1097, 665)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelSerial)
        Me.Controls.Add(Me.PanelNumber)
        Me.Controls.Add(Me.PanelCess)
        Me.Controls.Add(Me.PanelIgst)
        Me.Controls.Add(Me.PanelCgst)
        Me.Controls.Add(Me.PanelSgst)
        Me.Controls.Add(Me.PanelTaxable)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.HeadDGV)
        Me.Controls.Add(Me.LblTitle)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimizeBox = False
        Me.Name = "GstR1R2Form"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
