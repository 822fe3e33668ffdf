<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewForm))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCalc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btnFirstPage = New System.Windows.Forms.ToolStripButton()
        Me.btnPreviosPage = New System.Windows.Forms.ToolStripButton()
        Me.txtPageno = New System.Windows.Forms.ToolStripTextBox()
        Me.btnNextPage = New System.Windows.Forms.ToolStripButton()
        Me.btnLastPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnPagesOne = New System.Windows.Forms.ToolStripButton()
        Me.btnPagesTwo = New System.Windows.Forms.ToolStripButton()
        Me.btnPagesThree = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnEmail = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.zoomPer = New System.Windows.Forms.ToolStripTextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.zoom = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AutoZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom250 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom350 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom450 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DGVBills = New System.Windows.Forms.DataGridView()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.number = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.accounts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.edate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.voucher = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.unid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGVBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProgress.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCalc
        '
        Me.btnCalc.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCalc.AutoSize = False
        Me.btnCalc.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnCalc.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(110, 50)
        Me.btnCalc.Text = "Calculator-F12"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(68, 67)
        Me.ToolStripLabel1.Text = "Page No."
        '
        'btnFirstPage
        '
        Me.btnFirstPage.AutoSize = False
        Me.btnFirstPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirstPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFirstPage.Name = "btnFirstPage"
        Me.btnFirstPage.Size = New System.Drawing.Size(40, 25)
        Me.btnFirstPage.ToolTipText = "Go to First Page"
        '
        'btnPreviosPage
        '
        Me.btnPreviosPage.AutoSize = False
        Me.btnPreviosPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviosPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreviosPage.Name = "btnPreviosPage"
        Me.btnPreviosPage.Size = New System.Drawing.Size(40, 25)
        Me.btnPreviosPage.ToolTipText = "Go to Previos Page"
        '
        'txtPageno
        '
        Me.txtPageno.Enabled = False
        Me.txtPageno.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtPageno.MaxLength = 5
        Me.txtPageno.Name = "txtPageno"
        Me.txtPageno.Size = New System.Drawing.Size(132, 70)
        Me.txtPageno.Text = "1"
        Me.txtPageno.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPageno.ToolTipText = "Current Page no."
        '
        'btnNextPage
        '
        Me.btnNextPage.AutoSize = False
        Me.btnNextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Size = New System.Drawing.Size(40, 25)
        Me.btnNextPage.ToolTipText = "Go to Next Page"
        '
        'btnLastPage
        '
        Me.btnLastPage.AutoSize = False
        Me.btnLastPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLastPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLastPage.Name = "btnLastPage"
        Me.btnLastPage.Size = New System.Drawing.Size(40, 25)
        Me.btnLastPage.ToolTipText = "Go to Last Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 70)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(47, 67)
        Me.ToolStripLabel2.Text = "Pages"
        '
        'btnPagesOne
        '
        Me.btnPagesOne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesOne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesOne.Name = "btnPagesOne"
        Me.btnPagesOne.Size = New System.Drawing.Size(40, 67)
        Me.btnPagesOne.Text = "One"
        Me.btnPagesOne.ToolTipText = "One Page on Screen"
        '
        'btnPagesTwo
        '
        Me.btnPagesTwo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesTwo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesTwo.Name = "btnPagesTwo"
        Me.btnPagesTwo.Size = New System.Drawing.Size(40, 67)
        Me.btnPagesTwo.Text = "Two"
        Me.btnPagesTwo.ToolTipText = "Show Two Page on Screen"
        '
        'btnPagesThree
        '
        Me.btnPagesThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesThree.Image = CType(resources.GetObject("btnPagesThree.Image"), System.Drawing.Image)
        Me.btnPagesThree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesThree.Name = "btnPagesThree"
        Me.btnPagesThree.Size = New System.Drawing.Size(50, 67)
        Me.btnPagesThree.Text = "Three"
        Me.btnPagesThree.ToolTipText = "Show Three Page on Screen"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.AutoSize = False
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 50)
        Me.btnClose.Text = "Close"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 70)
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.BackColor = System.Drawing.Color.Gainsboro
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 67)
        Me.btnPrint.Text = "Print-F10"
        '
        'btnEmail
        '
        Me.btnEmail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEmail.AutoSize = False
        Me.btnEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnEmail.ForeColor = System.Drawing.Color.Black
        Me.btnEmail.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(90, 50)
        Me.btnEmail.Text = "Email-F11"
        Me.btnEmail.ToolTipText = "Press F11 for Email"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 70)
        '
        'DGV
        '
        Me.DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(5, 6)
        Me.DGV.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1003, 624)
        Me.DGV.TabIndex = 5
        '
        'zoomPer
        '
        Me.zoomPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.zoomPer.Enabled = False
        Me.zoomPer.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.zoomPer.Name = "zoomPer"
        Me.zoomPer.Size = New System.Drawing.Size(66, 70)
        Me.zoomPer.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.zoomPer.ToolTipText = "Current Zoom Percent"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.Color.Gray
        Me.PrintPreviewControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(9, 6)
        Me.PrintPreviewControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(999, 624)
        Me.PrintPreviewControl1.TabIndex = 3
        Me.PrintPreviewControl1.TabStop = False
        Me.PrintPreviewControl1.UseAntiAlias = True
        Me.PrintPreviewControl1.Zoom = 0.5R
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zoom, Me.zoomPer, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.btnFirstPage, Me.btnPreviosPage, Me.txtPageno, Me.btnNextPage, Me.btnLastPage, Me.ToolStripSeparator2, Me.ToolStripLabel2, Me.btnPagesOne, Me.btnPagesTwo, Me.btnPagesThree, Me.btnClose, Me.ToolStripSeparator3, Me.btnPrint, Me.btnEmail, Me.btnCalc})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1581, 70)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'zoom
        '
        Me.zoom.AutoSize = False
        Me.zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoZoom, Me.zoom25, Me.zoom50, Me.zoom75, Me.zoom100, Me.zoom150, Me.zoom200, Me.zoom250, Me.zoom300, Me.zoom350, Me.zoom400, Me.zoom450, Me.zoom500})
        Me.zoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoom.Name = "zoom"
        Me.zoom.Size = New System.Drawing.Size(80, 25)
        Me.zoom.Text = "Zoom"
        Me.zoom.ToolTipText = "For Zoom IN use + Key and for Zoom OUT use - key"
        '
        'AutoZoom
        '
        Me.AutoZoom.Name = "AutoZoom"
        Me.AutoZoom.Size = New System.Drawing.Size(168, 26)
        Me.AutoZoom.Text = "Auto Zoom"
        '
        'zoom25
        '
        Me.zoom25.Name = "zoom25"
        Me.zoom25.Size = New System.Drawing.Size(168, 26)
        Me.zoom25.Text = "25 %"
        '
        'zoom50
        '
        Me.zoom50.Name = "zoom50"
        Me.zoom50.Size = New System.Drawing.Size(168, 26)
        Me.zoom50.Text = "50 %"
        '
        'zoom75
        '
        Me.zoom75.Name = "zoom75"
        Me.zoom75.Size = New System.Drawing.Size(168, 26)
        Me.zoom75.Text = "75 %"
        '
        'zoom100
        '
        Me.zoom100.Name = "zoom100"
        Me.zoom100.Size = New System.Drawing.Size(168, 26)
        Me.zoom100.Text = "100 %"
        '
        'zoom150
        '
        Me.zoom150.Name = "zoom150"
        Me.zoom150.Size = New System.Drawing.Size(168, 26)
        Me.zoom150.Text = "150 %"
        '
        'zoom200
        '
        Me.zoom200.Name = "zoom200"
        Me.zoom200.Size = New System.Drawing.Size(168, 26)
        Me.zoom200.Text = "200 %"
        '
        'zoom250
        '
        Me.zoom250.Name = "zoom250"
        Me.zoom250.Size = New System.Drawing.Size(168, 26)
        Me.zoom250.Text = "250 %"
        '
        'zoom300
        '
        Me.zoom300.Name = "zoom300"
        Me.zoom300.Size = New System.Drawing.Size(168, 26)
        Me.zoom300.Text = "300 %"
        '
        'zoom350
        '
        Me.zoom350.Name = "zoom350"
        Me.zoom350.Size = New System.Drawing.Size(168, 26)
        Me.zoom350.Text = "350 %"
        '
        'zoom400
        '
        Me.zoom400.Name = "zoom400"
        Me.zoom400.Size = New System.Drawing.Size(168, 26)
        Me.zoom400.Text = "400 %"
        '
        'zoom450
        '
        Me.zoom450.Name = "zoom450"
        Me.zoom450.Size = New System.Drawing.Size(168, 26)
        Me.zoom450.Text = "450 %"
        '
        'zoom500
        '
        Me.zoom500.Name = "zoom500"
        Me.zoom500.Size = New System.Drawing.Size(168, 26)
        Me.zoom500.Text = "500 %"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PrintPreviewControl1)
        Me.Panel1.Controls.Add(Me.DGV)
        Me.Panel1.Location = New System.Drawing.Point(555, 70)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1022, 636)
        Me.Panel1.TabIndex = 6
        '
        'DGVBills
        '
        Me.DGVBills.AllowUserToAddRows = False
        Me.DGVBills.AllowUserToDeleteRows = False
        Me.DGVBills.AllowUserToResizeColumns = False
        Me.DGVBills.AllowUserToResizeRows = False
        Me.DGVBills.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGVBills.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.DGVBills.ColumnHeadersHeight = 40
        Me.DGVBills.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVBills.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.number, Me.accounts, Me.edate, Me.Amount, Me.voucher, Me.unid})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVBills.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGVBills.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVBills.Location = New System.Drawing.Point(0, 69)
        Me.DGVBills.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DGVBills.Name = "DGVBills"
        Me.DGVBills.RowHeadersVisible = False
        Me.DGVBills.RowHeadersWidth = 51
        Me.DGVBills.RowTemplate.Height = 40
        Me.DGVBills.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVBills.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVBills.Size = New System.Drawing.Size(556, 638)
        Me.DGVBills.TabIndex = 0
        '
        'PanelProgress
        '
        Me.PanelProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelProgress.BackColor = System.Drawing.Color.White
        Me.PanelProgress.Controls.Add(Me.PictureBox4)
        Me.PanelProgress.Location = New System.Drawing.Point(557, 74)
        Me.PanelProgress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(1015, 628)
        Me.PanelProgress.TabIndex = 15
        Me.PanelProgress.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox4.Image = My.Resources.Resources.lg_azure_round_loader
        Me.PictureBox4.Location = New System.Drawing.Point(131, 101)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(765, 395)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'BackgroundWorker1
        '
        '
        'number
        '
        Me.number.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.number.HeaderText = "Number"
        Me.number.MinimumWidth = 6
        Me.number.Name = "number"
        '
        'accounts
        '
        Me.accounts.HeaderText = "accounts"
        Me.accounts.MinimumWidth = 6
        Me.accounts.Name = "accounts"
        Me.accounts.Visible = False
        Me.accounts.Width = 125
        '
        'edate
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.edate.DefaultCellStyle = DataGridViewCellStyle5
        Me.edate.HeaderText = "Date"
        Me.edate.MinimumWidth = 6
        Me.edate.Name = "edate"
        Me.edate.Width = 160
        '
        'Amount
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle6
        Me.Amount.HeaderText = "amount"
        Me.Amount.MinimumWidth = 6
        Me.Amount.Name = "Amount"
        Me.Amount.Width = 120
        '
        'voucher
        '
        Me.voucher.HeaderText = "voucher"
        Me.voucher.MinimumWidth = 6
        Me.voucher.Name = "voucher"
        Me.voucher.Visible = False
        Me.voucher.Width = 125
        '
        'unid
        '
        Me.unid.HeaderText = "unid"
        Me.unid.MinimumWidth = 6
        Me.unid.Name = "unid"
        Me.unid.Visible = False
        Me.unid.Width = 125
        '
        'PrintPreviewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1581, 706)
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGVBills)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "PrintPreviewForm"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DGVBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProgress.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCalc As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents btnFirstPage As ToolStripButton
    Friend WithEvents btnPreviosPage As ToolStripButton
    Friend WithEvents txtPageno As ToolStripTextBox
    Friend WithEvents btnNextPage As ToolStripButton
    Friend WithEvents btnLastPage As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents btnPagesOne As ToolStripButton
    Friend WithEvents btnPagesTwo As ToolStripButton
    Friend WithEvents btnPagesThree As ToolStripButton
    Friend WithEvents btnClose As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btnPrint As ToolStripButton
    Friend WithEvents btnEmail As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DGV As DataGridView
    Friend WithEvents zoomPer As ToolStripTextBox
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintPreviewControl1 As PrintPreviewControl
    Friend WithEvents PageSetupDialog1 As PageSetupDialog
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents zoom As ToolStripDropDownButton
    Friend WithEvents AutoZoom As ToolStripMenuItem
    Friend WithEvents zoom25 As ToolStripMenuItem
    Friend WithEvents zoom50 As ToolStripMenuItem
    Friend WithEvents zoom75 As ToolStripMenuItem
    Friend WithEvents zoom100 As ToolStripMenuItem
    Friend WithEvents zoom150 As ToolStripMenuItem
    Friend WithEvents zoom200 As ToolStripMenuItem
    Friend WithEvents zoom250 As ToolStripMenuItem
    Friend WithEvents zoom300 As ToolStripMenuItem
    Friend WithEvents zoom350 As ToolStripMenuItem
    Friend WithEvents zoom400 As ToolStripMenuItem
    Friend WithEvents zoom450 As ToolStripMenuItem
    Friend WithEvents zoom500 As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DGVBills As DataGridView
    Friend WithEvents PanelProgress As Panel
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents number As DataGridViewTextBoxColumn
    Friend WithEvents accounts As DataGridViewTextBoxColumn
    Friend WithEvents edate As DataGridViewTextBoxColumn
    Friend WithEvents Amount As DataGridViewTextBoxColumn
    Friend WithEvents voucher As DataGridViewTextBoxColumn
    Friend WithEvents unid As DataGridViewTextBoxColumn
End Class
