Partial Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PanelSerial = New System.Windows.Forms.Panel()
        Me.PanelNumber = New System.Windows.Forms.Panel()
        Me.PanelCess = New System.Windows.Forms.Panel()
        Me.PanelIgst = New System.Windows.Forms.Panel()
        Me.PanelCgst = New System.Windows.Forms.Panel()
        Me.PanelSgst = New System.Windows.Forms.Panel()
        Me.PanelTaxable = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblCompname = New System.Windows.Forms.Label()
        Me.LblYear = New System.Windows.Forms.Label()
        Me.LblPeriod = New System.Windows.Forms.Label()
        Me.LblGstin = New System.Windows.Forms.Label()
        Me.LblBack = New System.Windows.Forms.Label()
        Me.LblView = New System.Windows.Forms.Label()
        Me.LblPrint = New System.Windows.Forms.Label()
        Me.LblExcel = New System.Windows.Forms.Label()
        Me.LblTemplate = New System.Windows.Forms.Label()
        Me.HeadDGV = New System.Windows.Forms.DataGridView()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelSerial
        '
        Me.PanelSerial.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSerial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelSerial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelSerial.Location = New System.Drawing.Point(49, 191)
        Me.PanelSerial.Name = "PanelSerial"
        Me.PanelSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSerial.Size = New System.Drawing.Size(1, 389)
        Me.PanelSerial.TabIndex = 120
        '
        'PanelNumber
        '
        Me.PanelNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelNumber.Location = New System.Drawing.Point(390, 191)
        Me.PanelNumber.Name = "PanelNumber"
        Me.PanelNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelNumber.Size = New System.Drawing.Size(1, 389)
        Me.PanelNumber.TabIndex = 119
        '
        'PanelCess
        '
        Me.PanelCess.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelCess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCess.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelCess.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelCess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelCess.Location = New System.Drawing.Point(898, 191)
        Me.PanelCess.Name = "PanelCess"
        Me.PanelCess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelCess.Size = New System.Drawing.Size(1, 389)
        Me.PanelCess.TabIndex = 118
        '
        'PanelIgst
        '
        Me.PanelIgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelIgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelIgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelIgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelIgst.Location = New System.Drawing.Point(759, 191)
        Me.PanelIgst.Name = "PanelIgst"
        Me.PanelIgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelIgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelIgst.TabIndex = 117
        '
        'PanelCgst
        '
        Me.PanelCgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelCgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelCgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelCgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelCgst.Location = New System.Drawing.Point(640, 191)
        Me.PanelCgst.Name = "PanelCgst"
        Me.PanelCgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelCgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelCgst.TabIndex = 116
        '
        'PanelSgst
        '
        Me.PanelSgst.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelSgst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSgst.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSgst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelSgst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelSgst.Location = New System.Drawing.Point(572, 191)
        Me.PanelSgst.Name = "PanelSgst"
        Me.PanelSgst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSgst.Size = New System.Drawing.Size(1, 389)
        Me.PanelSgst.TabIndex = 115
        '
        'PanelTaxable
        '
        Me.PanelTaxable.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelTaxable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTaxable.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelTaxable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelTaxable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelTaxable.Location = New System.Drawing.Point(467, 191)
        Me.PanelTaxable.Name = "PanelTaxable"
        Me.PanelTaxable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelTaxable.Size = New System.Drawing.Size(1, 389)
        Me.PanelTaxable.TabIndex = 114
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Outset]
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(655, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(563, 35)
        Me.TableLayoutPanel1.TabIndex = 106
        '
        'LblCompname
        '
        Me.LblCompname.AutoSize = True
        Me.LblCompname.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblCompname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCompname.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompname.Location = New System.Drawing.Point(84, 2)
        Me.LblCompname.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCompname.Name = "LblCompname"
        Me.LblCompname.Size = New System.Drawing.Size(475, 31)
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
        Me.LblYear.Location = New System.Drawing.Point(58, 2)
        Me.LblYear.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.Size = New System.Drawing.Size(20, 31)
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
        Me.LblPeriod.Location = New System.Drawing.Point(32, 2)
        Me.LblPeriod.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblPeriod.Name = "LblPeriod"
        Me.LblPeriod.Size = New System.Drawing.Size(20, 31)
        Me.LblPeriod.TabIndex = 2
        Me.LblPeriod.Text = "-"
        Me.LblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.LblGstin.Size = New System.Drawing.Size(22, 31)
        Me.LblGstin.TabIndex = 1
        Me.LblGstin.Text = "-"
        Me.LblGstin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBack
        '
        Me.LblBack.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblBack.BackColor = System.Drawing.Color.DimGray
        Me.LblBack.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBack.ForeColor = System.Drawing.Color.White
        Me.LblBack.Image = My.Resources.Resources.home_48px
        Me.LblBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblBack.Location = New System.Drawing.Point(934, 57)
        Me.LblBack.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBack.Name = "LblBack"
        Me.LblBack.Size = New System.Drawing.Size(182, 46)
        Me.LblBack.TabIndex = 113
        Me.LblBack.Text = "Home" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Esc )"
        Me.LblBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblView
        '
        Me.LblView.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblView.BackColor = System.Drawing.Color.DimGray
        Me.LblView.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblView.ForeColor = System.Drawing.Color.White
        Me.LblView.Image = My.Resources.Resources.sheet_of_paper_48px
        Me.LblView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblView.Location = New System.Drawing.Point(727, 57)
        Me.LblView.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblView.Name = "LblView"
        Me.LblView.Size = New System.Drawing.Size(182, 46)
        Me.LblView.TabIndex = 112
        Me.LblView.Text = "View Draft " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+V )"
        Me.LblView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPrint
        '
        Me.LblPrint.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrint.BackColor = System.Drawing.Color.DimGray
        Me.LblPrint.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrint.ForeColor = System.Drawing.Color.White
        Me.LblPrint.Image = My.Resources.Resources.print_48px
        Me.LblPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPrint.Location = New System.Drawing.Point(520, 57)
        Me.LblPrint.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Size = New System.Drawing.Size(182, 46)
        Me.LblPrint.TabIndex = 111
        Me.LblPrint.Text = "Print Draft " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+P )"
        Me.LblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExcel
        '
        Me.LblExcel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblExcel.BackColor = System.Drawing.Color.DimGray
        Me.LblExcel.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExcel.ForeColor = System.Drawing.Color.White
        Me.LblExcel.Image = My.Resources.Resources.microsoft_excel_48px
        Me.LblExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblExcel.Location = New System.Drawing.Point(313, 57)
        Me.LblExcel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblExcel.Name = "LblExcel"
        Me.LblExcel.Size = New System.Drawing.Size(182, 46)
        Me.LblExcel.TabIndex = 110
        Me.LblExcel.Text = "Export to Excel " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+E )"
        Me.LblExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTemplate
        '
        Me.LblTemplate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblTemplate.BackColor = System.Drawing.Color.DimGray
        Me.LblTemplate.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTemplate.ForeColor = System.Drawing.Color.White
        Me.LblTemplate.Image = My.Resources.Resources.spreadsheet_48px
        Me.LblTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblTemplate.Location = New System.Drawing.Point(106, 57)
        Me.LblTemplate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTemplate.Name = "LblTemplate"
        Me.LblTemplate.Size = New System.Drawing.Size(182, 46)
        Me.LblTemplate.TabIndex = 109
        Me.LblTemplate.Text = "Create Template " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+T )"
        Me.LblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HeadDGV.DefaultCellStyle = DataGridViewCellStyle1
        Me.HeadDGV.Enabled = False
        Me.HeadDGV.GridColor = System.Drawing.Color.Black
        Me.HeadDGV.Location = New System.Drawing.Point(4, 115)
        Me.HeadDGV.MultiSelect = False
        Me.HeadDGV.Name = "HeadDGV"
        Me.HeadDGV.ReadOnly = True
        Me.HeadDGV.RowHeadersVisible = False
        Me.HeadDGV.RowTemplate.Height = 50
        Me.HeadDGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.HeadDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.HeadDGV.Size = New System.Drawing.Size(1061, 70)
        Me.HeadDGV.TabIndex = 107
        Me.HeadDGV.TabStop = False
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGV.GridColor = System.Drawing.Color.Black
        Me.DGV.Location = New System.Drawing.Point(3, 220)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowTemplate.Height = 30
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(1136, 170)
        Me.DGV.TabIndex = 108
        Me.DGV.TabStop = False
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
        Me.LblTitle.Size = New System.Drawing.Size(1222, 43)
        Me.LblTitle.TabIndex = 105
        Me.LblTitle.Text = "TDS SUMMARY"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TdsTcsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1222, 605)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelSerial)
        Me.Controls.Add(Me.PanelNumber)
        Me.Controls.Add(Me.PanelCess)
        Me.Controls.Add(Me.PanelIgst)
        Me.Controls.Add(Me.PanelCgst)
        Me.Controls.Add(Me.PanelSgst)
        Me.Controls.Add(Me.PanelTaxable)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.LblBack)
        Me.Controls.Add(Me.LblView)
        Me.Controls.Add(Me.LblPrint)
        Me.Controls.Add(Me.LblExcel)
        Me.Controls.Add(Me.LblTemplate)
        Me.Controls.Add(Me.HeadDGV)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.LblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimizeBox = False
        Me.Name = "TdsTcsForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents PanelSerial As Panel
    Public WithEvents PanelNumber As Panel
    Public WithEvents PanelCess As Panel
    Public WithEvents PanelIgst As Panel
    Public WithEvents PanelCgst As Panel
    Public WithEvents PanelSgst As Panel
    Public WithEvents PanelTaxable As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblCompname As Label
    Friend WithEvents LblYear As Label
    Friend WithEvents LblPeriod As Label
    Friend WithEvents LblGstin As Label
    Friend WithEvents LblBack As Label
    Friend WithEvents LblView As Label
    Friend WithEvents LblPrint As Label
    Friend WithEvents LblExcel As Label
    Friend WithEvents LblTemplate As Label
    Friend WithEvents HeadDGV As DataGridView
    Friend WithEvents DGV As DataGridView
    Friend WithEvents LblTitle As Label
End Class
