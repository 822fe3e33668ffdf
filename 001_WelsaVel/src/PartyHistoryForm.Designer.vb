<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PartyHistoryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGraph = New System.Windows.Forms.TabPage()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNetBalance = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPdc = New System.Windows.Forms.Label()
        Me.panelOut = New System.Windows.Forms.Panel()
        Me.panelOutFooter = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblPending = New System.Windows.Forms.Label()
        Me.panelOutDays = New System.Windows.Forms.Panel()
        Me.panelOutAmount = New System.Windows.Forms.Panel()
        Me.panelOutDate = New System.Windows.Forms.Panel()
        Me.panelOutHeader = New System.Windows.Forms.Panel()
        Me.lblHed4 = New System.Windows.Forms.Label()
        Me.lblHed3 = New System.Windows.Forms.Label()
        Me.lblHed2 = New System.Windows.Forms.Label()
        Me.lblHed1 = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblRout = New System.Windows.Forms.Label()
        Me.lblLimit = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTpt = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCreditDays = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCont = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGraph.SuspendLayout()
        Me.panelRight.SuspendLayout()
        Me.panelOut.SuspendLayout()
        Me.panelOutFooter.SuspendLayout()
        Me.panelOutHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1022, 32)
        Me.lblTitle.TabIndex = 72
        Me.lblTitle.Text = "PARTY ANALYSIS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Location = New System.Drawing.Point(2, 35)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(1019, 463)
        Me.panelMain.TabIndex = 73
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabGraph)
        Me.TabControl1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(-5, -6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1027, 466)
        Me.TabControl1.TabIndex = 5
        '
        'tabGraph
        '
        Me.tabGraph.Controls.Add(Me.panelRight)
        Me.tabGraph.Controls.Add(Me.panelOut)
        Me.tabGraph.Location = New System.Drawing.Point(4, 4)
        Me.tabGraph.Name = "tabGraph"
        Me.tabGraph.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGraph.Size = New System.Drawing.Size(1019, 436)
        Me.tabGraph.TabIndex = 1
        Me.tabGraph.Text = "GRAPH"
        Me.tabGraph.UseVisualStyleBackColor = True
        '
        'panelRight
        '
        Me.panelRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelRight.Controls.Add(Me.lblTpt)
        Me.panelRight.Controls.Add(Me.Label8)
        Me.panelRight.Controls.Add(Me.lblLimit)
        Me.panelRight.Controls.Add(Me.Label7)
        Me.panelRight.Controls.Add(Me.lblRout)
        Me.panelRight.Controls.Add(Me.Label4)
        Me.panelRight.Controls.Add(Me.lblArea)
        Me.panelRight.Controls.Add(Me.lblCity)
        Me.panelRight.Controls.Add(Me.Label3)
        Me.panelRight.Controls.Add(Me.lblCont)
        Me.panelRight.Controls.Add(Me.lblAdd)
        Me.panelRight.Controls.Add(Me.Label9)
        Me.panelRight.Controls.Add(Me.Label2)
        Me.panelRight.Controls.Add(Me.Label1)
        Me.panelRight.Controls.Add(Me.Label12)
        Me.panelRight.Controls.Add(Me.Label5)
        Me.panelRight.Controls.Add(Me.lblCreditDays)
        Me.panelRight.Controls.Add(Me.lblNetBalance)
        Me.panelRight.Controls.Add(Me.cmbGraphStyle)
        Me.panelRight.Controls.Add(Me.Label10)
        Me.panelRight.Controls.Add(Me.Label6)
        Me.panelRight.Controls.Add(Me.lblRate)
        Me.panelRight.Controls.Add(Me.Chart1)
        Me.panelRight.Controls.Add(Me.lblPdc)
        Me.panelRight.Location = New System.Drawing.Point(327, 17)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(667, 416)
        Me.panelRight.TabIndex = 55
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(138, 22)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Net Balance :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNetBalance
        '
        Me.lblNetBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblNetBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNetBalance.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetBalance.ForeColor = System.Drawing.Color.Blue
        Me.lblNetBalance.Location = New System.Drawing.Point(148, 173)
        Me.lblNetBalance.Name = "lblNetBalance"
        Me.lblNetBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNetBalance.Size = New System.Drawing.Size(185, 22)
        Me.lblNetBalance.TabIndex = 30
        Me.lblNetBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(365, 173)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(78, 22)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "P.D.C.:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPdc
        '
        Me.lblPdc.BackColor = System.Drawing.Color.Transparent
        Me.lblPdc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPdc.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPdc.ForeColor = System.Drawing.Color.Blue
        Me.lblPdc.Location = New System.Drawing.Point(447, 173)
        Me.lblPdc.Name = "lblPdc"
        Me.lblPdc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPdc.Size = New System.Drawing.Size(195, 22)
        Me.lblPdc.TabIndex = 28
        Me.lblPdc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelOut
        '
        Me.panelOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOut.Controls.Add(Me.panelOutFooter)
        Me.panelOut.Controls.Add(Me.panelOutDays)
        Me.panelOut.Controls.Add(Me.panelOutAmount)
        Me.panelOut.Controls.Add(Me.panelOutDate)
        Me.panelOut.Controls.Add(Me.panelOutHeader)
        Me.panelOut.Controls.Add(Me.DGV)
        Me.panelOut.Location = New System.Drawing.Point(10, 17)
        Me.panelOut.Name = "panelOut"
        Me.panelOut.Size = New System.Drawing.Size(315, 416)
        Me.panelOut.TabIndex = 4
        '
        'panelOutFooter
        '
        Me.panelOutFooter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelOutFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutFooter.Controls.Add(Me.lblCount)
        Me.panelOutFooter.Controls.Add(Me.lblPending)
        Me.panelOutFooter.Location = New System.Drawing.Point(-1, 389)
        Me.panelOutFooter.Name = "panelOutFooter"
        Me.panelOutFooter.Size = New System.Drawing.Size(315, 26)
        Me.panelOutFooter.TabIndex = 8
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(3, 2)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(136, 20)
        Me.lblCount.TabIndex = 26
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPending
        '
        Me.lblPending.BackColor = System.Drawing.Color.Transparent
        Me.lblPending.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPending.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPending.ForeColor = System.Drawing.Color.Navy
        Me.lblPending.Location = New System.Drawing.Point(153, 6)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPending.Size = New System.Drawing.Size(118, 14)
        Me.lblPending.TabIndex = 25
        Me.lblPending.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelOutDays
        '
        Me.panelOutDays.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelOutDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutDays.Location = New System.Drawing.Point(272, 1)
        Me.panelOutDays.Name = "panelOutDays"
        Me.panelOutDays.Size = New System.Drawing.Size(1, 391)
        Me.panelOutDays.TabIndex = 7
        '
        'panelOutAmount
        '
        Me.panelOutAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelOutAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutAmount.Location = New System.Drawing.Point(153, -1)
        Me.panelOutAmount.Name = "panelOutAmount"
        Me.panelOutAmount.Size = New System.Drawing.Size(1, 391)
        Me.panelOutAmount.TabIndex = 6
        '
        'panelOutDate
        '
        Me.panelOutDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelOutDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutDate.Location = New System.Drawing.Point(82, 0)
        Me.panelOutDate.Name = "panelOutDate"
        Me.panelOutDate.Size = New System.Drawing.Size(1, 391)
        Me.panelOutDate.TabIndex = 5
        '
        'panelOutHeader
        '
        Me.panelOutHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutHeader.Controls.Add(Me.lblHed4)
        Me.panelOutHeader.Controls.Add(Me.lblHed3)
        Me.panelOutHeader.Controls.Add(Me.lblHed2)
        Me.panelOutHeader.Controls.Add(Me.lblHed1)
        Me.panelOutHeader.Location = New System.Drawing.Point(-1, -1)
        Me.panelOutHeader.Name = "panelOutHeader"
        Me.panelOutHeader.Size = New System.Drawing.Size(315, 26)
        Me.panelOutHeader.TabIndex = 5
        '
        'lblHed4
        '
        Me.lblHed4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed4.Location = New System.Drawing.Point(272, 1)
        Me.lblHed4.Name = "lblHed4"
        Me.lblHed4.Size = New System.Drawing.Size(38, 21)
        Me.lblHed4.TabIndex = 8
        Me.lblHed4.Text = "Days"
        Me.lblHed4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHed3
        '
        Me.lblHed3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed3.Location = New System.Drawing.Point(153, 1)
        Me.lblHed3.Name = "lblHed3"
        Me.lblHed3.Size = New System.Drawing.Size(116, 21)
        Me.lblHed3.TabIndex = 7
        Me.lblHed3.Text = "Amount"
        Me.lblHed3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHed2
        '
        Me.lblHed2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed2.Location = New System.Drawing.Point(82, 1)
        Me.lblHed2.Name = "lblHed2"
        Me.lblHed2.Size = New System.Drawing.Size(71, 21)
        Me.lblHed2.TabIndex = 6
        Me.lblHed2.Text = "Date"
        Me.lblHed2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHed1
        '
        Me.lblHed1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHed1.Location = New System.Drawing.Point(3, 1)
        Me.lblHed1.Name = "lblHed1"
        Me.lblHed1.Size = New System.Drawing.Size(79, 21)
        Me.lblHed1.TabIndex = 5
        Me.lblHed1.Text = "Number"
        Me.lblHed1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(6, 31)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(143, 150)
        Me.DGV.TabIndex = 3
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(10, 393)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 20)
        Me.cmbGraphStyle.TabIndex = 2
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(4, 293)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(619, 121)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(138, 22)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Address     :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(138, 22)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "City        :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(138, 22)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Area        :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(365, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(78, 22)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Rout  :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(138, 22)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Credit Limit:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd
        '
        Me.lblAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(148, 35)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(503, 22)
        Me.lblAdd.TabIndex = 31
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCity
        '
        Me.lblCity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCity.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.Blue
        Me.lblCity.Location = New System.Drawing.Point(148, 58)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCity.Size = New System.Drawing.Size(503, 22)
        Me.lblCity.TabIndex = 32
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblArea
        '
        Me.lblArea.BackColor = System.Drawing.Color.Transparent
        Me.lblArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArea.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArea.ForeColor = System.Drawing.Color.Blue
        Me.lblArea.Location = New System.Drawing.Point(148, 81)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArea.Size = New System.Drawing.Size(194, 22)
        Me.lblArea.TabIndex = 33
        Me.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRout
        '
        Me.lblRout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRout.BackColor = System.Drawing.Color.Transparent
        Me.lblRout.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRout.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRout.ForeColor = System.Drawing.Color.Blue
        Me.lblRout.Location = New System.Drawing.Point(447, 81)
        Me.lblRout.Name = "lblRout"
        Me.lblRout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRout.Size = New System.Drawing.Size(195, 22)
        Me.lblRout.TabIndex = 34
        Me.lblRout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLimit
        '
        Me.lblLimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLimit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimit.ForeColor = System.Drawing.Color.Blue
        Me.lblLimit.Location = New System.Drawing.Point(148, 127)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLimit.Size = New System.Drawing.Size(503, 22)
        Me.lblLimit.TabIndex = 35
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(138, 22)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "Transport   :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTpt
        '
        Me.lblTpt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTpt.BackColor = System.Drawing.Color.Transparent
        Me.lblTpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTpt.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTpt.ForeColor = System.Drawing.Color.Blue
        Me.lblTpt.Location = New System.Drawing.Point(148, 104)
        Me.lblTpt.Name = "lblTpt"
        Me.lblTpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTpt.Size = New System.Drawing.Size(503, 22)
        Me.lblTpt.TabIndex = 35
        Me.lblTpt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Blue
        Me.lblRate.Location = New System.Drawing.Point(447, 150)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(195, 22)
        Me.lblRate.TabIndex = 28
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(365, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(78, 22)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Rate  :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreditDays
        '
        Me.lblCreditDays.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreditDays.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditDays.ForeColor = System.Drawing.Color.Blue
        Me.lblCreditDays.Location = New System.Drawing.Point(148, 150)
        Me.lblCreditDays.Name = "lblCreditDays"
        Me.lblCreditDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreditDays.Size = New System.Drawing.Size(185, 22)
        Me.lblCreditDays.TabIndex = 30
        Me.lblCreditDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(7, 150)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(138, 22)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Credit Days :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(7, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(138, 22)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Contact To  :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCont
        '
        Me.lblCont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCont.BackColor = System.Drawing.Color.Transparent
        Me.lblCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCont.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCont.ForeColor = System.Drawing.Color.Blue
        Me.lblCont.Location = New System.Drawing.Point(148, 8)
        Me.lblCont.Name = "lblCont"
        Me.lblCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCont.Size = New System.Drawing.Size(503, 22)
        Me.lblCont.TabIndex = 31
        Me.lblCont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PartyHistoryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1022, 510)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PartyHistoryForm"
        Me.panelMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabGraph.ResumeLayout(False)
        Me.panelRight.ResumeLayout(False)
        Me.panelOut.ResumeLayout(False)
        Me.panelOutFooter.ResumeLayout(False)
        Me.panelOutHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelMain As Panel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabGraph As TabPage
    Friend WithEvents cmbGraphStyle As ComboBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelOut As Panel
    Friend WithEvents panelOutHeader As Panel
    Friend WithEvents lblHed1 As Label
    Friend WithEvents lblHed4 As Label
    Friend WithEvents lblHed3 As Label
    Friend WithEvents lblHed2 As Label
    Friend WithEvents panelOutDays As Panel
    Friend WithEvents panelOutAmount As Panel
    Friend WithEvents panelOutDate As Panel
    Friend WithEvents panelRight As Panel
    Public WithEvents Label5 As Label
    Public WithEvents lblNetBalance As Label
    Public WithEvents Label6 As Label
    Public WithEvents lblPdc As Label
    Public WithEvents lblPending As Label
    Public WithEvents lblCount As Label
    Friend WithEvents panelOutFooter As Panel
    Public WithEvents Label1 As Label
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label7 As Label
    Public WithEvents lblLimit As Label
    Public WithEvents lblRout As Label
    Public WithEvents lblArea As Label
    Public WithEvents lblCity As Label
    Public WithEvents lblAdd As Label
    Public WithEvents lblTpt As Label
    Public WithEvents Label8 As Label
    Public WithEvents Label12 As Label
    Public WithEvents lblCreditDays As Label
    Public WithEvents Label10 As Label
    Public WithEvents lblRate As Label
    Public WithEvents lblCont As Label
    Public WithEvents Label9 As Label
End Class
