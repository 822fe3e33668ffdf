<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LedgerLabelPrntForm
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
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.lblSelQty = New System.Windows.Forms.Label()
        Me.lblTotQty = New System.Windows.Forms.Label()
        Me.lblSelQtyHed = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotalQtyHed = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtDatePrint = New System.Windows.Forms.MaskedTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lblQtyPrint = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.panelBarcodePrint = New System.Windows.Forms.Panel()
        Me.txtPrint = New System.Windows.Forms.TextBox()
        Me.txtLabelRemark = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtLabelNo = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnPrintNo = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblLedgerName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelBarcodePrint.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(26, 105)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(216, 104)
        Me.DGV.TabIndex = 34
        '
        'pbPrint
        '
        Me.pbPrint.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPrint.Image = My.Resources.Resources.print_icon
        Me.pbPrint.Location = New System.Drawing.Point(679, 6)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(36, 27)
        Me.pbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPrint.TabIndex = 53
        Me.pbPrint.TabStop = False
        '
        'lblSelQty
        '
        Me.lblSelQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSelQty.Location = New System.Drawing.Point(727, 26)
        Me.lblSelQty.Name = "lblSelQty"
        Me.lblSelQty.Size = New System.Drawing.Size(129, 17)
        Me.lblSelQty.TabIndex = 8
        Me.lblSelQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotQty
        '
        Me.lblTotQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotQty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotQty.Location = New System.Drawing.Point(858, 26)
        Me.lblTotQty.Name = "lblTotQty"
        Me.lblTotQty.Size = New System.Drawing.Size(129, 17)
        Me.lblTotQty.TabIndex = 7
        Me.lblTotQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSelQtyHed
        '
        Me.lblSelQtyHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelQtyHed.Location = New System.Drawing.Point(727, 4)
        Me.lblSelQtyHed.Name = "lblSelQtyHed"
        Me.lblSelQtyHed.Size = New System.Drawing.Size(129, 17)
        Me.lblSelQtyHed.TabIndex = 6
        Me.lblSelQtyHed.Text = "Selected Total Qty"
        Me.lblSelQtyHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.pbPrint)
        Me.panelSearch.Controls.Add(Me.lblSelQty)
        Me.panelSearch.Controls.Add(Me.lblTotQty)
        Me.panelSearch.Controls.Add(Me.lblHelp)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.lblSelQtyHed)
        Me.panelSearch.Controls.Add(Me.Label6)
        Me.panelSearch.Controls.Add(Me.lblTotalQtyHed)
        Me.panelSearch.Controls.Add(Me.Label4)
        Me.panelSearch.Location = New System.Drawing.Point(6, 425)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(993, 92)
        Me.panelSearch.TabIndex = 40
        '
        'lblHelp
        '
        Me.lblHelp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.ForeColor = System.Drawing.Color.Gray
        Me.lblHelp.Location = New System.Drawing.Point(348, 70)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(182, 18)
        Me.lblHelp.TabIndex = 42
        Me.lblHelp.Text = "Label2"
        Me.lblHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(234, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(416, 19)
        Me.lblSearch.TabIndex = 31
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(650, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 19)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = ">"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalQtyHed
        '
        Me.lblTotalQtyHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQtyHed.Location = New System.Drawing.Point(858, 4)
        Me.lblTotalQtyHed.Name = "lblTotalQtyHed"
        Me.lblTotalQtyHed.Size = New System.Drawing.Size(129, 17)
        Me.lblTotalQtyHed.TabIndex = 5
        Me.lblTotalQtyHed.Text = "Total Qty."
        Me.lblTotalQtyHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(235, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "        Find Name :<"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.Location = New System.Drawing.Point(891, 89)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(101, 28)
        Me.txtQty.TabIndex = 39
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(615, 105)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(328, 197)
        Me.panelShadow.TabIndex = 43
        '
        'txtDatePrint
        '
        Me.txtDatePrint.BackColor = System.Drawing.Color.Linen
        Me.txtDatePrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDatePrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatePrint.ForeColor = System.Drawing.Color.Blue
        Me.txtDatePrint.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDatePrint.Location = New System.Drawing.Point(165, 130)
        Me.txtDatePrint.Mask = "00-00-0000"
        Me.txtDatePrint.Name = "txtDatePrint"
        Me.txtDatePrint.Size = New System.Drawing.Size(134, 22)
        Me.txtDatePrint.TabIndex = 3
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox1.Location = New System.Drawing.Point(8, 7)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 40)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(153, 23)
        Me.Label52.TabIndex = 30
        Me.Label52.Text = "PRINT       :"
        '
        'lblQtyPrint
        '
        Me.lblQtyPrint.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtyPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQtyPrint.Location = New System.Drawing.Point(736, 6)
        Me.lblQtyPrint.Name = "lblQtyPrint"
        Me.lblQtyPrint.Size = New System.Drawing.Size(164, 23)
        Me.lblQtyPrint.TabIndex = 6
        Me.lblQtyPrint.Text = "Qty Print"
        Me.lblQtyPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFormat
        '
        Me.txtFormat.BackColor = System.Drawing.Color.Linen
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ForeColor = System.Drawing.Color.Blue
        Me.txtFormat.Location = New System.Drawing.Point(166, 70)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.Size = New System.Drawing.Size(113, 22)
        Me.txtFormat.TabIndex = 1
        Me.txtFormat.Text = "SELECTED"
        '
        'panelBarcodePrint
        '
        Me.panelBarcodePrint.BackColor = System.Drawing.Color.Linen
        Me.panelBarcodePrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBarcodePrint.Controls.Add(Me.txtDatePrint)
        Me.panelBarcodePrint.Controls.Add(Me.Label52)
        Me.panelBarcodePrint.Controls.Add(Me.txtFormat)
        Me.panelBarcodePrint.Controls.Add(Me.txtPrint)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelRemark)
        Me.panelBarcodePrint.Controls.Add(Me.Label1)
        Me.panelBarcodePrint.Controls.Add(Me.Label54)
        Me.panelBarcodePrint.Controls.Add(Me.Label57)
        Me.panelBarcodePrint.Controls.Add(Me.txtLabelNo)
        Me.panelBarcodePrint.Controls.Add(Me.Label60)
        Me.panelBarcodePrint.Controls.Add(Me.Label61)
        Me.panelBarcodePrint.Controls.Add(Me.btnQuit)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrintNo)
        Me.panelBarcodePrint.Controls.Add(Me.btnView)
        Me.panelBarcodePrint.Controls.Add(Me.btnPrint)
        Me.panelBarcodePrint.Location = New System.Drawing.Point(284, 136)
        Me.panelBarcodePrint.Name = "panelBarcodePrint"
        Me.panelBarcodePrint.Size = New System.Drawing.Size(426, 245)
        Me.panelBarcodePrint.TabIndex = 38
        '
        'txtPrint
        '
        Me.txtPrint.BackColor = System.Drawing.Color.Linen
        Me.txtPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrint.ForeColor = System.Drawing.Color.Blue
        Me.txtPrint.Location = New System.Drawing.Point(165, 40)
        Me.txtPrint.Name = "txtPrint"
        Me.txtPrint.ReadOnly = True
        Me.txtPrint.Size = New System.Drawing.Size(113, 22)
        Me.txtPrint.TabIndex = 0
        Me.txtPrint.Text = "SELECTED"
        '
        'txtLabelRemark
        '
        Me.txtLabelRemark.BackColor = System.Drawing.Color.Linen
        Me.txtLabelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelRemark.Location = New System.Drawing.Point(165, 160)
        Me.txtLabelRemark.Name = "txtLabelRemark"
        Me.txtLabelRemark.Size = New System.Drawing.Size(243, 22)
        Me.txtLabelRemark.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Print Date  :"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 160)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(153, 23)
        Me.Label54.TabIndex = 29
        Me.Label54.Text = "Remark      :"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(10, 100)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(153, 23)
        Me.Label57.TabIndex = 28
        Me.Label57.Text = "Label No.   :"
        '
        'txtLabelNo
        '
        Me.txtLabelNo.BackColor = System.Drawing.Color.Linen
        Me.txtLabelNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLabelNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelNo.ForeColor = System.Drawing.Color.Blue
        Me.txtLabelNo.Location = New System.Drawing.Point(165, 100)
        Me.txtLabelNo.Name = "txtLabelNo"
        Me.txtLabelNo.Size = New System.Drawing.Size(113, 22)
        Me.txtLabelNo.TabIndex = 2
        Me.txtLabelNo.Text = "1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(10, 70)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(153, 23)
        Me.Label60.TabIndex = 27
        Me.Label60.Text = "Format Name :"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(0, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(424, 32)
        Me.Label61.TabIndex = 26
        Me.Label61.Text = "LABEL SETTING"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(307, 202)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(83, 30)
        Me.btnQuit.TabIndex = 8
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnPrintNo
        '
        Me.btnPrintNo.BackColor = System.Drawing.Color.White
        Me.btnPrintNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintNo.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintNo.Location = New System.Drawing.Point(216, 202)
        Me.btnPrintNo.Name = "btnPrintNo"
        Me.btnPrintNo.Size = New System.Drawing.Size(83, 30)
        Me.btnPrintNo.TabIndex = 7
        Me.btnPrintNo.Text = "&No"
        Me.btnPrintNo.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(125, 202)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(83, 30)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(34, 202)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(83, 30)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCode.Location = New System.Drawing.Point(51, 6)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(163, 23)
        Me.lblCode.TabIndex = 5
        Me.lblCode.Text = "CODE"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.CheckBox1)
        Me.panelHeader.Controls.Add(Me.lblQtyPrint)
        Me.panelHeader.Controls.Add(Me.lblCode)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Controls.Add(Me.lblLedgerName)
        Me.panelHeader.Location = New System.Drawing.Point(6, 38)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1038, 36)
        Me.panelHeader.TabIndex = 37
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCity.Location = New System.Drawing.Point(530, 7)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(206, 23)
        Me.lblCity.TabIndex = 4
        Me.lblCity.Text = "CITY"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLedgerName
        '
        Me.lblLedgerName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLedgerName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLedgerName.Location = New System.Drawing.Point(214, 7)
        Me.lblLedgerName.Name = "lblLedgerName"
        Me.lblLedgerName.Size = New System.Drawing.Size(316, 23)
        Me.lblLedgerName.TabIndex = 3
        Me.lblLedgerName.Text = "LEDGER NAME"
        Me.lblLedgerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(961, 31)
        Me.lblTitle.TabIndex = 36
        Me.lblTitle.Text = "LABEL/ENVELOPE PRINT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LedgerLabelPrntForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(961, 534)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelBarcodePrint)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "LedgerLabelPrntForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelBarcodePrint.ResumeLayout(False)
        Me.panelBarcodePrint.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV As DataGridView
    Friend WithEvents pbPrint As PictureBox
    Friend WithEvents lblSelQty As Label
    Friend WithEvents lblTotQty As Label
    Friend WithEvents lblSelQtyHed As Label
    Friend WithEvents panelSearch As Panel
    Public WithEvents lblSearch As Label
    Public WithEvents Label6 As Label
    Friend WithEvents lblTotalQtyHed As Label
    Public WithEvents Label4 As Label
    Friend WithEvents txtQty As TextBox
    Friend WithEvents panelShadow As Panel
    Friend WithEvents lblHelp As Label
    Friend WithEvents txtDatePrint As MaskedTextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label52 As Label
    Friend WithEvents lblQtyPrint As Label
    Friend WithEvents txtFormat As TextBox
    Friend WithEvents panelBarcodePrint As Panel
    Friend WithEvents txtPrint As TextBox
    Friend WithEvents txtLabelRemark As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents txtLabelNo As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents btnQuit As Button
    Friend WithEvents btnPrintNo As Button
    Friend WithEvents btnView As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents lblCode As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblCity As Label
    Friend WithEvents lblLedgerName As Label
    Friend WithEvents lblTitle As Label
End Class
