<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EwayBillForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblBack = New System.Windows.Forms.Label()
        Me.LblPrint = New System.Windows.Forms.Label()
        Me.LblTemplate = New System.Windows.Forms.Label()
        Me.HeadDGV = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BgwEWay = New System.ComponentModel.BackgroundWorker()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.docno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.docdate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShowName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShowShipToPartyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.items = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vehicleDetails = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.transporter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ewbno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ewbdate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Print = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.vehicleno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.city = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pincode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.partygstin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.supplystate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.voucher = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.add1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.add2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cgstt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sgstt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.igstt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cess = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.netamo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.otherCharges = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.roundOff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipToParty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipToadd1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipToadd2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipTocity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipTopincode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipTogstno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShipToState = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Purple
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.ColumnHeadersHeight = 40
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.docno, Me.docdate, Me.ShowName, Me.ShowShipToPartyName, Me.items, Me.vehicleDetails, Me.transporter, Me.ewbno, Me.ewbdate, Me.Print, Me.vehicleno, Me.lname, Me.city, Me.Pincode, Me.partygstin, Me.supplystate, Me.voucher, Me.add1, Me.add2, Me.cgstt, Me.sgstt, Me.igstt, Me.amount, Me.cess, Me.netamo, Me.otherCharges, Me.roundOff, Me.IRN, Me.ShipToParty, Me.ShipToadd1, Me.ShipToadd2, Me.ShipTocity, Me.ShipTopincode, Me.ShipTogstno, Me.ShipToState})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV.EnableHeadersVisualStyles = False
        Me.DGV.Location = New System.Drawing.Point(2, 189)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(1155, 89)
        Me.DGV.TabIndex = 0
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(1158, 43)
        Me.LblTitle.TabIndex = 21
        Me.LblTitle.Text = "E-WAY BILL"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBack
        '
        Me.LblBack.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.LblBack.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBack.ForeColor = System.Drawing.Color.White
        Me.LblBack.Image = My.Resources.Resources.home_48px
        Me.LblBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblBack.Location = New System.Drawing.Point(727, 55)
        Me.LblBack.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBack.Name = "LblBack"
        Me.LblBack.Size = New System.Drawing.Size(201, 46)
        Me.LblBack.TabIndex = 26
        Me.LblBack.Text = "Back" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Esc )"
        Me.LblBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPrint
        '
        Me.LblPrint.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.LblPrint.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrint.ForeColor = System.Drawing.Color.White
        Me.LblPrint.Image = My.Resources.Resources.print_48px
        Me.LblPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPrint.Location = New System.Drawing.Point(479, 55)
        Me.LblPrint.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Size = New System.Drawing.Size(201, 46)
        Me.LblPrint.TabIndex = 25
        Me.LblPrint.Text = "Print " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+P )"
        Me.LblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTemplate
        '
        Me.LblTemplate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblTemplate.BackColor = System.Drawing.Color.FromArgb(CType(CType(44, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.LblTemplate.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTemplate.ForeColor = System.Drawing.Color.White
        Me.LblTemplate.Image = My.Resources.Resources.spreadsheet_48px
        Me.LblTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblTemplate.Location = New System.Drawing.Point(231, 55)
        Me.LblTemplate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTemplate.Name = "LblTemplate"
        Me.LblTemplate.Size = New System.Drawing.Size(201, 46)
        Me.LblTemplate.TabIndex = 24
        Me.LblTemplate.Text = "Create E-Way Bill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ctrl+T )"
        Me.LblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HeadDGV
        '
        Me.HeadDGV.AllowUserToAddRows = False
        Me.HeadDGV.AllowUserToDeleteRows = False
        Me.HeadDGV.AllowUserToResizeColumns = False
        Me.HeadDGV.AllowUserToResizeRows = False
        Me.HeadDGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeadDGV.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.HeadDGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HeadDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HeadDGV.ColumnHeadersVisible = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HeadDGV.DefaultCellStyle = DataGridViewCellStyle3
        Me.HeadDGV.Enabled = False
        Me.HeadDGV.GridColor = System.Drawing.Color.Silver
        Me.HeadDGV.Location = New System.Drawing.Point(2, 117)
        Me.HeadDGV.MultiSelect = False
        Me.HeadDGV.Name = "HeadDGV"
        Me.HeadDGV.ReadOnly = True
        Me.HeadDGV.RowHeadersVisible = False
        Me.HeadDGV.RowHeadersWidth = 51
        Me.HeadDGV.RowTemplate.Height = 50
        Me.HeadDGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.HeadDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.HeadDGV.Size = New System.Drawing.Size(1155, 70)
        Me.HeadDGV.TabIndex = 22
        Me.HeadDGV.TabStop = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Doc. No."
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Doc. Date"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 130
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.HeaderText = "ShowName"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn4.HeaderText = "Vehicle No."
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Total Items"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn6.HeaderText = "E-Way Bill No."
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn7.HeaderText = "E-Way Bill Date"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 130
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Party Name"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 194
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "City"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 130
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Pin Code"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Party GSTIN"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 194
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Supply State"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 125
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn14.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 125
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 125
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "cgstt"
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 125
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "sgstt"
        Me.DataGridViewTextBoxColumn17.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Visible = False
        Me.DataGridViewTextBoxColumn17.Width = 125
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "igstt"
        Me.DataGridViewTextBoxColumn18.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Visible = False
        Me.DataGridViewTextBoxColumn18.Width = 125
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "amount"
        Me.DataGridViewTextBoxColumn19.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        Me.DataGridViewTextBoxColumn19.Width = 125
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "cess"
        Me.DataGridViewTextBoxColumn20.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn20.Width = 125
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "netamo"
        Me.DataGridViewTextBoxColumn21.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        Me.DataGridViewTextBoxColumn21.Width = 125
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "amount"
        Me.DataGridViewTextBoxColumn22.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Visible = False
        Me.DataGridViewTextBoxColumn22.Width = 125
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "cess"
        Me.DataGridViewTextBoxColumn23.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Visible = False
        Me.DataGridViewTextBoxColumn23.Width = 125
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "netamo"
        Me.DataGridViewTextBoxColumn24.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        Me.DataGridViewTextBoxColumn24.Width = 125
        '
        'sno
        '
        Me.sno.HeaderText = "S.No."
        Me.sno.MinimumWidth = 6
        Me.sno.Name = "sno"
        Me.sno.Width = 50
        '
        'docno
        '
        Me.docno.HeaderText = "Doc. No."
        Me.docno.MinimumWidth = 6
        Me.docno.Name = "docno"
        Me.docno.Width = 150
        '
        'docdate
        '
        Me.docdate.HeaderText = "Doc. Date"
        Me.docdate.MinimumWidth = 6
        Me.docdate.Name = "docdate"
        Me.docdate.Width = 130
        '
        'ShowName
        '
        Me.ShowName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShowName.DefaultCellStyle = DataGridViewCellStyle7
        Me.ShowName.HeaderText = "ShowName"
        Me.ShowName.MinimumWidth = 6
        Me.ShowName.Name = "ShowName"
        '
        'ShowShipToPartyName
        '
        Me.ShowShipToPartyName.HeaderText = "ShowShipToPartyName"
        Me.ShowShipToPartyName.MinimumWidth = 6
        Me.ShowShipToPartyName.Name = "ShowShipToPartyName"
        Me.ShowShipToPartyName.Width = 200
        '
        'items
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.items.DefaultCellStyle = DataGridViewCellStyle8
        Me.items.HeaderText = "Total Items"
        Me.items.MinimumWidth = 6
        Me.items.Name = "items"
        Me.items.Width = 80
        '
        'vehicleDetails
        '
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.vehicleDetails.DefaultCellStyle = DataGridViewCellStyle9
        Me.vehicleDetails.HeaderText = "vehicleDetails"
        Me.vehicleDetails.MinimumWidth = 6
        Me.vehicleDetails.Name = "vehicleDetails"
        Me.vehicleDetails.Width = 140
        '
        'transporter
        '
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.transporter.DefaultCellStyle = DataGridViewCellStyle10
        Me.transporter.HeaderText = "Transporter"
        Me.transporter.MinimumWidth = 6
        Me.transporter.Name = "transporter"
        Me.transporter.Width = 140
        '
        'ewbno
        '
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ewbno.DefaultCellStyle = DataGridViewCellStyle11
        Me.ewbno.HeaderText = "E-Way Bill No."
        Me.ewbno.MinimumWidth = 6
        Me.ewbno.Name = "ewbno"
        Me.ewbno.Width = 150
        '
        'ewbdate
        '
        Me.ewbdate.HeaderText = "E-Way Bill Date"
        Me.ewbdate.MinimumWidth = 6
        Me.ewbdate.Name = "ewbdate"
        Me.ewbdate.Width = 130
        '
        'Print
        '
        Me.Print.HeaderText = "Print"
        Me.Print.MinimumWidth = 6
        Me.Print.Name = "Print"
        Me.Print.Text = "Print"
        Me.Print.Visible = False
        Me.Print.Width = 40
        '
        'vehicleno
        '
        Me.vehicleno.HeaderText = "Vehicle No."
        Me.vehicleno.MinimumWidth = 6
        Me.vehicleno.Name = "vehicleno"
        Me.vehicleno.Visible = False
        Me.vehicleno.Width = 130
        '
        'lname
        '
        Me.lname.HeaderText = "Party Name"
        Me.lname.MinimumWidth = 6
        Me.lname.Name = "lname"
        Me.lname.Visible = False
        Me.lname.Width = 194
        '
        'city
        '
        Me.city.HeaderText = "City"
        Me.city.MinimumWidth = 6
        Me.city.Name = "city"
        Me.city.Visible = False
        Me.city.Width = 125
        '
        'Pincode
        '
        Me.Pincode.HeaderText = "Pin Code"
        Me.Pincode.MinimumWidth = 6
        Me.Pincode.Name = "Pincode"
        Me.Pincode.Visible = False
        Me.Pincode.Width = 50
        '
        'partygstin
        '
        Me.partygstin.HeaderText = "Party GSTIN"
        Me.partygstin.MinimumWidth = 6
        Me.partygstin.Name = "partygstin"
        Me.partygstin.Visible = False
        Me.partygstin.Width = 125
        '
        'supplystate
        '
        Me.supplystate.HeaderText = "Supply State"
        Me.supplystate.MinimumWidth = 6
        Me.supplystate.Name = "supplystate"
        Me.supplystate.Visible = False
        Me.supplystate.Width = 125
        '
        'voucher
        '
        Me.voucher.HeaderText = "Column1"
        Me.voucher.MinimumWidth = 6
        Me.voucher.Name = "voucher"
        Me.voucher.Visible = False
        Me.voucher.Width = 125
        '
        'add1
        '
        Me.add1.HeaderText = "Column1"
        Me.add1.MinimumWidth = 6
        Me.add1.Name = "add1"
        Me.add1.Visible = False
        Me.add1.Width = 125
        '
        'add2
        '
        Me.add2.HeaderText = "Column1"
        Me.add2.MinimumWidth = 6
        Me.add2.Name = "add2"
        Me.add2.Visible = False
        Me.add2.Width = 125
        '
        'cgstt
        '
        Me.cgstt.HeaderText = "cgstt"
        Me.cgstt.MinimumWidth = 6
        Me.cgstt.Name = "cgstt"
        Me.cgstt.Visible = False
        Me.cgstt.Width = 125
        '
        'sgstt
        '
        Me.sgstt.HeaderText = "sgstt"
        Me.sgstt.MinimumWidth = 6
        Me.sgstt.Name = "sgstt"
        Me.sgstt.Visible = False
        Me.sgstt.Width = 125
        '
        'igstt
        '
        Me.igstt.HeaderText = "igstt"
        Me.igstt.MinimumWidth = 6
        Me.igstt.Name = "igstt"
        Me.igstt.Visible = False
        Me.igstt.Width = 125
        '
        'amount
        '
        Me.amount.HeaderText = "amount"
        Me.amount.MinimumWidth = 6
        Me.amount.Name = "amount"
        Me.amount.Visible = False
        Me.amount.Width = 125
        '
        'cess
        '
        Me.cess.HeaderText = "cess"
        Me.cess.MinimumWidth = 6
        Me.cess.Name = "cess"
        Me.cess.Visible = False
        Me.cess.Width = 125
        '
        'netamo
        '
        Me.netamo.HeaderText = "netamo"
        Me.netamo.MinimumWidth = 6
        Me.netamo.Name = "netamo"
        Me.netamo.Visible = False
        Me.netamo.Width = 125
        '
        'otherCharges
        '
        Me.otherCharges.HeaderText = "otherCharges"
        Me.otherCharges.MinimumWidth = 6
        Me.otherCharges.Name = "otherCharges"
        Me.otherCharges.Visible = False
        Me.otherCharges.Width = 125
        '
        'roundOff
        '
        Me.roundOff.HeaderText = "roundOff"
        Me.roundOff.MinimumWidth = 6
        Me.roundOff.Name = "roundOff"
        Me.roundOff.Visible = False
        Me.roundOff.Width = 125
        '
        'IRN
        '
        Me.IRN.HeaderText = "IRN"
        Me.IRN.MinimumWidth = 6
        Me.IRN.Name = "IRN"
        Me.IRN.Visible = False
        Me.IRN.Width = 125
        '
        'ShipToParty
        '
        Me.ShipToParty.HeaderText = "ShipToParty"
        Me.ShipToParty.MinimumWidth = 6
        Me.ShipToParty.Name = "ShipToParty"
        Me.ShipToParty.Visible = False
        Me.ShipToParty.Width = 125
        '
        'ShipToadd1
        '
        Me.ShipToadd1.HeaderText = "ShipToadd1"
        Me.ShipToadd1.MinimumWidth = 6
        Me.ShipToadd1.Name = "ShipToadd1"
        Me.ShipToadd1.Visible = False
        Me.ShipToadd1.Width = 125
        '
        'ShipToadd2
        '
        Me.ShipToadd2.HeaderText = "ShipToadd2"
        Me.ShipToadd2.MinimumWidth = 6
        Me.ShipToadd2.Name = "ShipToadd2"
        Me.ShipToadd2.Visible = False
        Me.ShipToadd2.Width = 125
        '
        'ShipTocity
        '
        Me.ShipTocity.HeaderText = "ShipTocity"
        Me.ShipTocity.MinimumWidth = 6
        Me.ShipTocity.Name = "ShipTocity"
        Me.ShipTocity.Visible = False
        Me.ShipTocity.Width = 125
        '
        'ShipTopincode
        '
        Me.ShipTopincode.HeaderText = "ShipTopincode"
        Me.ShipTopincode.MinimumWidth = 6
        Me.ShipTopincode.Name = "ShipTopincode"
        Me.ShipTopincode.Visible = False
        Me.ShipTopincode.Width = 125
        '
        'ShipTogstno
        '
        Me.ShipTogstno.HeaderText = "ShipTogstno"
        Me.ShipTogstno.MinimumWidth = 6
        Me.ShipTogstno.Name = "ShipTogstno"
        Me.ShipTogstno.Visible = False
        Me.ShipTogstno.Width = 125
        '
        'ShipToState
        '
        Me.ShipToState.HeaderText = "ShipToState"
        Me.ShipToState.MinimumWidth = 6
        Me.ShipToState.Name = "ShipToState"
        Me.ShipToState.Visible = False
        Me.ShipToState.Width = 125
        '
        'EwayBillForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1158, 478)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.LblTitle)
        Me.Controls.Add(Me.LblBack)
        Me.Controls.Add(Me.LblPrint)
        Me.Controls.Add(Me.LblTemplate)
        Me.Controls.Add(Me.HeadDGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EwayBillForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeadDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents LblBack As System.Windows.Forms.Label
    Friend WithEvents LblPrint As System.Windows.Forms.Label
    Friend WithEvents LblTemplate As System.Windows.Forms.Label
    Friend WithEvents HeadDGV As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BgwEWay As System.ComponentModel.BackgroundWorker
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents docno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents docdate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShowName As DataGridViewTextBoxColumn
    Friend WithEvents ShowShipToPartyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents items As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vehicleDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents transporter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ewbno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ewbdate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Print As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents vehicleno As DataGridViewTextBoxColumn
    Friend WithEvents lname As DataGridViewTextBoxColumn
    Friend WithEvents city As DataGridViewTextBoxColumn
    Friend WithEvents Pincode As DataGridViewTextBoxColumn
    Friend WithEvents partygstin As DataGridViewTextBoxColumn
    Friend WithEvents supplystate As DataGridViewTextBoxColumn
    Friend WithEvents voucher As DataGridViewTextBoxColumn
    Friend WithEvents add1 As DataGridViewTextBoxColumn
    Friend WithEvents add2 As DataGridViewTextBoxColumn
    Friend WithEvents cgstt As DataGridViewTextBoxColumn
    Friend WithEvents sgstt As DataGridViewTextBoxColumn
    Friend WithEvents igstt As DataGridViewTextBoxColumn
    Friend WithEvents amount As DataGridViewTextBoxColumn
    Friend WithEvents cess As DataGridViewTextBoxColumn
    Friend WithEvents netamo As DataGridViewTextBoxColumn
    Friend WithEvents otherCharges As DataGridViewTextBoxColumn
    Friend WithEvents roundOff As DataGridViewTextBoxColumn
    Friend WithEvents IRN As DataGridViewTextBoxColumn
    Friend WithEvents ShipToParty As DataGridViewTextBoxColumn
    Friend WithEvents ShipToadd1 As DataGridViewTextBoxColumn
    Friend WithEvents ShipToadd2 As DataGridViewTextBoxColumn
    Friend WithEvents ShipTocity As DataGridViewTextBoxColumn
    Friend WithEvents ShipTopincode As DataGridViewTextBoxColumn
    Friend WithEvents ShipTogstno As DataGridViewTextBoxColumn
    Friend WithEvents ShipToState As DataGridViewTextBoxColumn
End Class
