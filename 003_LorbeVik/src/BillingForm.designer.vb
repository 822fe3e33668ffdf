Partial Class BillingForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PanelUser = New System.Windows.Forms.Panel()
        Me.PbSetting = New System.Windows.Forms.PictureBox()
        Me.LblCompName = New System.Windows.Forms.Label()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.LblDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Version_Label = New System.Windows.Forms.Label()
        Me.PanelSearch = New System.Windows.Forms.Panel()
        Me.DGVFind = New System.Windows.Forms.DataGridView()
        Me.DGVButton = New System.Windows.Forms.DataGridView()
        Me.col1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.col2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.col3 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.id1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelKeyBoard = New System.Windows.Forms.Panel()
        Me.PictNumClear = New System.Windows.Forms.PictureBox()
        Me.PictNum6 = New System.Windows.Forms.PictureBox()
        Me.PictNumDec = New System.Windows.Forms.PictureBox()
        Me.PictNum0 = New System.Windows.Forms.PictureBox()
        Me.PictNum5 = New System.Windows.Forms.PictureBox()
        Me.PictNum9 = New System.Windows.Forms.PictureBox()
        Me.PictNum4 = New System.Windows.Forms.PictureBox()
        Me.PictNum8 = New System.Windows.Forms.PictureBox()
        Me.PictNumEnter = New System.Windows.Forms.PictureBox()
        Me.PictNumBack = New System.Windows.Forms.PictureBox()
        Me.PictNum3 = New System.Windows.Forms.PictureBox()
        Me.PictNum7 = New System.Windows.Forms.PictureBox()
        Me.PictNum2 = New System.Windows.Forms.PictureBox()
        Me.PictNum1 = New System.Windows.Forms.PictureBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.billname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Batch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sph = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cyl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.axis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vdis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gst = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CloseApp_Label = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelPayments = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DGV_pay = New System.Windows.Forms.DataGridView()
        Me.Image = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Lname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.showamount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.netamo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ordno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pamount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.retamo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TotalItem_Label1 = New System.Windows.Forms.Label()
        Me.Saving_Label = New System.Windows.Forms.Label()
        Me.TotalQtyFinal_Label = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ReturnFromPayment_PictureBox = New System.Windows.Forms.PictureBox()
        Me.GoGopay_Button = New System.Windows.Forms.Button()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblReturn = New System.Windows.Forms.Label()
        Me.LblPendingAmount = New System.Windows.Forms.Label()
        Me.LblBillAmount = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRec = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.PanelTotals = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTotalBillDiscount = New System.Windows.Forms.Label()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblBillAmountHeader = New System.Windows.Forms.Label()
        Me.lblNetAmount = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.CustomerEmail_Label = New System.Windows.Forms.Label()
        Me.CustomerMobile_Label = New System.Windows.Forms.Label()
        Me.lblItemDisTotalHed = New System.Windows.Forms.Label()
        Me.lblVatTotalHed = New System.Windows.Forms.Label()
        Me.CustomerName_Label = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblSubTotalHed = New System.Windows.Forms.Label()
        Me.lblTotalSub = New System.Windows.Forms.Label()
        Me.lblTotalItemDiscount = New System.Windows.Forms.Label()
        Me.txtTotalVat = New System.Windows.Forms.TextBox()
        Me.CustomerAdd_Label = New System.Windows.Forms.Label()
        Me.PanelQty = New System.Windows.Forms.Panel()
        Me.Qty_TextBox = New System.Windows.Forms.TextBox()
        Me.QtyChange_Button = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PanelOkCancel = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cancle_Button = New System.Windows.Forms.Button()
        Me.Ok_Button = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.bgwNotification = New System.ComponentModel.BackgroundWorker()
        Me.PanelProgress = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DGVBatch = New System.Windows.Forms.DataGridView()
        Me.batchno = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.bsph = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.bcyl = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.baxis = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.mrp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BatchRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.PanelMobileNo = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtCustMobileNo = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LiveWeight = New WavesControlsLib.WavesControls.GalsaNo()
        Me.QtyTotal_Label = New WavesControlsLib.WavesControls.GalsaNo()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WavesPanel1 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.LblSupport = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.SaveBill_PictureBox = New System.Windows.Forms.PictureBox()
        Me.CLoseApp_PictureBox = New System.Windows.Forms.PictureBox()
        Me.LogOff_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Resume_PictureBox = New System.Windows.Forms.PictureBox()
        Me.RePrint_PictureBox = New System.Windows.Forms.PictureBox()
        Me.StartNewBill_PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.ReturnProduct_PictureBox = New System.Windows.Forms.PictureBox()
        Me.DeleteItem_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.PbRefresh = New System.Windows.Forms.PictureBox()
        Me.PanelBarcode = New WavesControlsLib.WavesControls.WavesPanel()
        Me.TxtBarcode = New System.Windows.Forms.TextBox()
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
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelUser.SuspendLayout()
        CType(Me.PbSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSearch.SuspendLayout()
        CType(Me.DGVFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelKeyBoard.SuspendLayout()
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPayments.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV_pay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReturnFromPayment_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelTotals.SuspendLayout()
        Me.PanelQty.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOkCancel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProgress.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMobileNo.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.SaveBill_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLoseApp_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogOff_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Resume_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RePrint_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartNewBill_PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReturnProduct_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteItem_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.PbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBarcode.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelUser
        '
        Me.PanelUser.BackColor = System.Drawing.Color.White
        Me.PanelUser.Controls.Add(Me.PbSetting)
        Me.PanelUser.Controls.Add(Me.LblCompName)
        Me.PanelUser.Controls.Add(Me.LblUser)
        Me.PanelUser.Controls.Add(Me.LblDate)
        Me.PanelUser.Controls.Add(Me.Label2)
        Me.PanelUser.Controls.Add(Me.Label3)
        Me.PanelUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelUser.Location = New System.Drawing.Point(0, 0)
        Me.PanelUser.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelUser.Name = "PanelUser"
        Me.PanelUser.Size = New System.Drawing.Size(798, 100)
        Me.PanelUser.TabIndex = 4
        '
        'PbSetting
        '
        Me.PbSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbSetting.BackColor = System.Drawing.Color.Transparent
        Me.PbSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PbSetting.Image = My.Resources.Resources.Settings_gray_30
        Me.PbSetting.Location = New System.Drawing.Point(725, 25)
        Me.PbSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.PbSetting.Name = "PbSetting"
        Me.PbSetting.Size = New System.Drawing.Size(71, 54)
        Me.PbSetting.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbSetting.TabIndex = 7
        Me.PbSetting.TabStop = False
        '
        'LblCompName
        '
        Me.LblCompName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCompName.BackColor = System.Drawing.Color.Transparent
        Me.LblCompName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblCompName.Location = New System.Drawing.Point(0, 4)
        Me.LblCompName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCompName.Name = "LblCompName"
        Me.LblCompName.Size = New System.Drawing.Size(792, 27)
        Me.LblCompName.TabIndex = 6
        Me.LblCompName.Text = "User"
        Me.LblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUser
        '
        Me.LblUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblUser.BackColor = System.Drawing.Color.Transparent
        Me.LblUser.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblUser.Location = New System.Drawing.Point(76, 31)
        Me.LblUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Size = New System.Drawing.Size(452, 25)
        Me.LblUser.TabIndex = 3
        Me.LblUser.Text = "User"
        Me.LblUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblDate
        '
        Me.LblDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDate.BackColor = System.Drawing.Color.Transparent
        Me.LblDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblDate.Location = New System.Drawing.Point(0, 58)
        Me.LblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblDate.Name = "LblDate"
        Me.LblDate.Size = New System.Drawing.Size(562, 25)
        Me.LblDate.TabIndex = 0
        Me.LblDate.Text = "User"
        Me.LblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "User"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(52, 26)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 28)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ":"
        '
        'Version_Label
        '
        Me.Version_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Version_Label.BackColor = System.Drawing.Color.White
        Me.Version_Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version_Label.ForeColor = System.Drawing.Color.Black
        Me.Version_Label.Location = New System.Drawing.Point(70, 62)
        Me.Version_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Version_Label.Name = "Version_Label"
        Me.Version_Label.Size = New System.Drawing.Size(157, 22)
        Me.Version_Label.TabIndex = 4
        Me.Version_Label.Text = "Ver.: 22.6.15"
        Me.Version_Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelSearch
        '
        Me.PanelSearch.BackColor = System.Drawing.Color.White
        Me.PanelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelSearch, 2)
        Me.PanelSearch.Controls.Add(Me.DGVFind)
        Me.PanelSearch.Controls.Add(Me.DGVButton)
        Me.PanelSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSearch.Location = New System.Drawing.Point(700, 100)
        Me.PanelSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelSearch.Name = "PanelSearch"
        Me.PanelSearch.Size = New System.Drawing.Size(938, 652)
        Me.PanelSearch.TabIndex = 6
        '
        'DGVFind
        '
        Me.DGVFind.AllowUserToAddRows = False
        Me.DGVFind.AllowUserToDeleteRows = False
        Me.DGVFind.AllowUserToResizeColumns = False
        Me.DGVFind.AllowUserToResizeRows = False
        Me.DGVFind.BackgroundColor = System.Drawing.Color.White
        Me.DGVFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVFind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFind.ColumnHeadersVisible = False
        Me.DGVFind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVFind.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVFind.Location = New System.Drawing.Point(0, 0)
        Me.DGVFind.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVFind.Name = "DGVFind"
        Me.DGVFind.RowHeadersVisible = False
        Me.DGVFind.RowHeadersWidth = 51
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGVFind.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVFind.RowTemplate.Height = 25
        Me.DGVFind.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVFind.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVFind.Size = New System.Drawing.Size(936, 650)
        Me.DGVFind.TabIndex = 0
        Me.DGVFind.Visible = False
        '
        'DGVButton
        '
        Me.DGVButton.AllowUserToAddRows = False
        Me.DGVButton.AllowUserToDeleteRows = False
        Me.DGVButton.AllowUserToResizeColumns = False
        Me.DGVButton.AllowUserToResizeRows = False
        Me.DGVButton.BackgroundColor = System.Drawing.Color.White
        Me.DGVButton.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVButton.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVButton.ColumnHeadersVisible = False
        Me.DGVButton.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col1, Me.col2, Me.col3, Me.id1, Me.id2, Me.id3})
        Me.DGVButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVButton.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVButton.Location = New System.Drawing.Point(0, 0)
        Me.DGVButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVButton.Name = "DGVButton"
        Me.DGVButton.RowHeadersVisible = False
        Me.DGVButton.RowHeadersWidth = 51
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGVButton.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVButton.RowTemplate.Height = 120
        Me.DGVButton.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVButton.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVButton.Size = New System.Drawing.Size(936, 650)
        Me.DGVButton.TabIndex = 1
        '
        'col1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col1.DefaultCellStyle = DataGridViewCellStyle3
        Me.col1.HeaderText = "col1"
        Me.col1.MinimumWidth = 6
        Me.col1.Name = "col1"
        Me.col1.Width = 120
        '
        'col2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 12.0!)
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col2.DefaultCellStyle = DataGridViewCellStyle4
        Me.col2.HeaderText = "col2"
        Me.col2.MinimumWidth = 6
        Me.col2.Name = "col2"
        Me.col2.Width = 120
        '
        'col3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 12.0!)
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.col3.DefaultCellStyle = DataGridViewCellStyle5
        Me.col3.HeaderText = "col3"
        Me.col3.MinimumWidth = 6
        Me.col3.Name = "col3"
        Me.col3.Width = 120
        '
        'id1
        '
        Me.id1.HeaderText = "id1"
        Me.id1.MinimumWidth = 6
        Me.id1.Name = "id1"
        Me.id1.Visible = False
        Me.id1.Width = 125
        '
        'id2
        '
        Me.id2.HeaderText = "id2"
        Me.id2.MinimumWidth = 6
        Me.id2.Name = "id2"
        Me.id2.Visible = False
        Me.id2.Width = 125
        '
        'id3
        '
        Me.id3.HeaderText = "id3"
        Me.id3.MinimumWidth = 6
        Me.id3.Name = "id3"
        Me.id3.Visible = False
        Me.id3.Width = 125
        '
        'PanelKeyBoard
        '
        Me.PanelKeyBoard.BackColor = System.Drawing.Color.White
        Me.PanelKeyBoard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelKeyBoard.Controls.Add(Me.PictNumClear)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum6)
        Me.PanelKeyBoard.Controls.Add(Me.PictNumDec)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum0)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum5)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum9)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum4)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum8)
        Me.PanelKeyBoard.Controls.Add(Me.PictNumEnter)
        Me.PanelKeyBoard.Controls.Add(Me.PictNumBack)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum3)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum7)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum2)
        Me.PanelKeyBoard.Controls.Add(Me.PictNum1)
        Me.PanelKeyBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelKeyBoard.Location = New System.Drawing.Point(1168, 752)
        Me.PanelKeyBoard.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelKeyBoard.Name = "PanelKeyBoard"
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelKeyBoard, 2)
        Me.PanelKeyBoard.Size = New System.Drawing.Size(470, 350)
        Me.PanelKeyBoard.TabIndex = 7
        '
        'PictNumClear
        '
        Me.PictNumClear.Image = My.Resources.Resources.buttonC
        Me.PictNumClear.Location = New System.Drawing.Point(200, 254)
        Me.PictNumClear.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNumClear.Name = "PictNumClear"
        Me.PictNumClear.Size = New System.Drawing.Size(88, 76)
        Me.PictNumClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumClear.TabIndex = 3
        Me.PictNumClear.TabStop = False
        '
        'PictNum6
        '
        Me.PictNum6.Image = My.Resources.Resources.button6
        Me.PictNum6.Location = New System.Drawing.Point(200, 89)
        Me.PictNum6.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum6.Name = "PictNum6"
        Me.PictNum6.Size = New System.Drawing.Size(88, 76)
        Me.PictNum6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum6.TabIndex = 3
        Me.PictNum6.TabStop = False
        '
        'PictNumDec
        '
        Me.PictNumDec.Image = My.Resources.Resources.buttondot
        Me.PictNumDec.Location = New System.Drawing.Point(104, 254)
        Me.PictNumDec.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNumDec.Name = "PictNumDec"
        Me.PictNumDec.Size = New System.Drawing.Size(88, 76)
        Me.PictNumDec.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumDec.TabIndex = 3
        Me.PictNumDec.TabStop = False
        '
        'PictNum0
        '
        Me.PictNum0.Image = My.Resources.Resources.button0
        Me.PictNum0.Location = New System.Drawing.Point(8, 254)
        Me.PictNum0.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum0.Name = "PictNum0"
        Me.PictNum0.Size = New System.Drawing.Size(88, 76)
        Me.PictNum0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum0.TabIndex = 3
        Me.PictNum0.TabStop = False
        '
        'PictNum5
        '
        Me.PictNum5.Image = My.Resources.Resources.button5
        Me.PictNum5.Location = New System.Drawing.Point(104, 89)
        Me.PictNum5.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum5.Name = "PictNum5"
        Me.PictNum5.Size = New System.Drawing.Size(88, 76)
        Me.PictNum5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum5.TabIndex = 3
        Me.PictNum5.TabStop = False
        '
        'PictNum9
        '
        Me.PictNum9.Image = My.Resources.Resources.button9
        Me.PictNum9.Location = New System.Drawing.Point(200, 171)
        Me.PictNum9.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum9.Name = "PictNum9"
        Me.PictNum9.Size = New System.Drawing.Size(88, 76)
        Me.PictNum9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum9.TabIndex = 2
        Me.PictNum9.TabStop = False
        '
        'PictNum4
        '
        Me.PictNum4.Image = My.Resources.Resources.button4
        Me.PictNum4.Location = New System.Drawing.Point(8, 89)
        Me.PictNum4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum4.Name = "PictNum4"
        Me.PictNum4.Size = New System.Drawing.Size(88, 76)
        Me.PictNum4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum4.TabIndex = 3
        Me.PictNum4.TabStop = False
        '
        'PictNum8
        '
        Me.PictNum8.Image = My.Resources.Resources.button8
        Me.PictNum8.Location = New System.Drawing.Point(104, 171)
        Me.PictNum8.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum8.Name = "PictNum8"
        Me.PictNum8.Size = New System.Drawing.Size(88, 76)
        Me.PictNum8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum8.TabIndex = 1
        Me.PictNum8.TabStop = False
        '
        'PictNumEnter
        '
        Me.PictNumEnter.Image = My.Resources.Resources.buttonEnter
        Me.PictNumEnter.Location = New System.Drawing.Point(297, 161)
        Me.PictNumEnter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNumEnter.Name = "PictNumEnter"
        Me.PictNumEnter.Size = New System.Drawing.Size(171, 162)
        Me.PictNumEnter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumEnter.TabIndex = 2
        Me.PictNumEnter.TabStop = False
        '
        'PictNumBack
        '
        Me.PictNumBack.Image = My.Resources.Resources.buttonBack
        Me.PictNumBack.Location = New System.Drawing.Point(297, 0)
        Me.PictNumBack.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNumBack.Name = "PictNumBack"
        Me.PictNumBack.Size = New System.Drawing.Size(171, 159)
        Me.PictNumBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNumBack.TabIndex = 2
        Me.PictNumBack.TabStop = False
        '
        'PictNum3
        '
        Me.PictNum3.Image = My.Resources.Resources.button3
        Me.PictNum3.Location = New System.Drawing.Point(200, 6)
        Me.PictNum3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum3.Name = "PictNum3"
        Me.PictNum3.Size = New System.Drawing.Size(88, 76)
        Me.PictNum3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum3.TabIndex = 2
        Me.PictNum3.TabStop = False
        '
        'PictNum7
        '
        Me.PictNum7.Image = My.Resources.Resources.button7
        Me.PictNum7.Location = New System.Drawing.Point(8, 171)
        Me.PictNum7.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum7.Name = "PictNum7"
        Me.PictNum7.Size = New System.Drawing.Size(88, 76)
        Me.PictNum7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum7.TabIndex = 0
        Me.PictNum7.TabStop = False
        '
        'PictNum2
        '
        Me.PictNum2.Image = My.Resources.Resources.button2
        Me.PictNum2.Location = New System.Drawing.Point(104, 6)
        Me.PictNum2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum2.Name = "PictNum2"
        Me.PictNum2.Size = New System.Drawing.Size(88, 76)
        Me.PictNum2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum2.TabIndex = 1
        Me.PictNum2.TabStop = False
        '
        'PictNum1
        '
        Me.PictNum1.Image = My.Resources.Resources.button1
        Me.PictNum1.Location = New System.Drawing.Point(8, 6)
        Me.PictNum1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictNum1.Name = "PictNum1"
        Me.PictNum1.Size = New System.Drawing.Size(88, 76)
        Me.PictNum1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictNum1.TabIndex = 0
        Me.PictNum1.TabStop = False
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Blue
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DGV.ColumnHeadersHeight = 30
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.billname, Me.Batch, Me.sph, Me.cyl, Me.axis, Me.qty, Me.rate, Me.disc, Me.vdis, Me.amount, Me.gst})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle8
        Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV.Location = New System.Drawing.Point(0, 0)
        Me.DGV.Margin = New System.Windows.Forms.Padding(0)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.RowTemplate.Height = 30
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(700, 602)
        Me.DGV.TabIndex = 8
        '
        'sno
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sno.DefaultCellStyle = DataGridViewCellStyle9
        Me.sno.HeaderText = "Sr."
        Me.sno.MinimumWidth = 6
        Me.sno.Name = "sno"
        Me.sno.Width = 45
        '
        'billname
        '
        Me.billname.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.billname.DefaultCellStyle = DataGridViewCellStyle10
        Me.billname.HeaderText = "Product"
        Me.billname.MinimumWidth = 6
        Me.billname.Name = "billname"
        '
        'Batch
        '
        Me.Batch.HeaderText = "Size"
        Me.Batch.MinimumWidth = 6
        Me.Batch.Name = "batch"
        Me.Batch.Width = 60
        '
        'sph
        '
        Me.sph.HeaderText = "Sph"
        Me.sph.MinimumWidth = 6
        Me.sph.Name = "sph"
        Me.sph.Visible = False
        Me.sph.Width = 125
        '
        'cyl
        '
        Me.cyl.HeaderText = "Cyl"
        Me.cyl.MinimumWidth = 6
        Me.cyl.Name = "cyl"
        Me.cyl.Visible = False
        Me.cyl.Width = 125
        '
        'axis
        '
        Me.axis.HeaderText = "Axis"
        Me.axis.MinimumWidth = 6
        Me.axis.Name = "axis"
        Me.axis.Visible = False
        Me.axis.Width = 125
        '
        'qty
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.qty.DefaultCellStyle = DataGridViewCellStyle11
        Me.qty.HeaderText = "Qty"
        Me.qty.MinimumWidth = 6
        Me.qty.Name = "qty"
        Me.qty.Width = 60
        '
        'rate
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.rate.DefaultCellStyle = DataGridViewCellStyle12
        Me.rate.HeaderText = "Rate"
        Me.rate.MinimumWidth = 6
        Me.rate.Name = "rate"
        Me.rate.Width = 80
        '
        'disc
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.disc.DefaultCellStyle = DataGridViewCellStyle13
        Me.disc.HeaderText = "Dis%"
        Me.disc.MinimumWidth = 6
        Me.disc.Name = "disc"
        Me.disc.Width = 60
        '
        'vdis
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.vdis.DefaultCellStyle = DataGridViewCellStyle14
        Me.vdis.HeaderText = "V.Disc"
        Me.vdis.MinimumWidth = 6
        Me.vdis.Name = "vdis"
        Me.vdis.Width = 70
        '
        'amount
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.amount.DefaultCellStyle = DataGridViewCellStyle15
        Me.amount.HeaderText = "Amount"
        Me.amount.MinimumWidth = 6
        Me.amount.Name = "amount"
        Me.amount.Width = 125
        '
        'gst
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.gst.DefaultCellStyle = DataGridViewCellStyle16
        Me.gst.HeaderText = "Gst"
        Me.gst.MinimumWidth = 6
        Me.gst.Name = "gst"
        Me.gst.Width = 70
        '
        'CloseApp_Label
        '
        Me.CloseApp_Label.BackColor = System.Drawing.Color.Transparent
        Me.CloseApp_Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloseApp_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseApp_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CloseApp_Label.Location = New System.Drawing.Point(0, 104)
        Me.CloseApp_Label.Margin = New System.Windows.Forms.Padding(0)
        Me.CloseApp_Label.Name = "CloseApp_Label"
        Me.CloseApp_Label.Size = New System.Drawing.Size(86, 20)
        Me.CloseApp_Label.TabIndex = 10
        Me.CloseApp_Label.Text = "E-Exit"
        Me.CloseApp_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(86, 104)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 20)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Log-Off"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(172, 104)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 20)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "P-Re-Print"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(258, 104)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "T-Return"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(344, 104)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 20)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "D-Del-Item"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(430, 104)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "A-New Inv"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(516, 104)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "R-Resume"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(602, 104)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Enter"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelPayments
        '
        Me.PanelPayments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPayments.BackColor = System.Drawing.Color.White
        Me.PanelPayments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPayments.Controls.Add(Me.Panel2)
        Me.PanelPayments.Controls.Add(Me.Label14)
        Me.PanelPayments.Controls.Add(Me.TotalItem_Label1)
        Me.PanelPayments.Controls.Add(Me.Saving_Label)
        Me.PanelPayments.Controls.Add(Me.TotalQtyFinal_Label)
        Me.PanelPayments.Controls.Add(Me.Label15)
        Me.PanelPayments.Controls.Add(Me.Label17)
        Me.PanelPayments.Controls.Add(Me.ReturnFromPayment_PictureBox)
        Me.PanelPayments.Controls.Add(Me.GoGopay_Button)
        Me.PanelPayments.Controls.Add(Me.PictureBox13)
        Me.PanelPayments.Controls.Add(Me.Label22)
        Me.PanelPayments.Controls.Add(Me.Panel1)
        Me.PanelPayments.Location = New System.Drawing.Point(105, 89)
        Me.PanelPayments.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelPayments.Name = "PanelPayments"
        Me.PanelPayments.Size = New System.Drawing.Size(960, 871)
        Me.PanelPayments.TabIndex = 10
        Me.PanelPayments.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DGV_pay)
        Me.Panel2.Location = New System.Drawing.Point(-1, 78)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(415, 642)
        Me.Panel2.TabIndex = 14
        '
        'DGV_pay
        '
        Me.DGV_pay.AllowUserToDeleteRows = False
        Me.DGV_pay.BackgroundColor = System.Drawing.Color.White
        Me.DGV_pay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_pay.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_pay.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_pay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_pay.ColumnHeadersVisible = False
        Me.DGV_pay.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Image, Me.Lname, Me.showamount, Me.netamo, Me.codep, Me.ordno, Me.pamount, Me.retamo})
        Me.DGV_pay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_pay.Location = New System.Drawing.Point(0, 0)
        Me.DGV_pay.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_pay.Name = "DGV_pay"
        Me.DGV_pay.ReadOnly = True
        Me.DGV_pay.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DGV_pay.RowHeadersVisible = False
        Me.DGV_pay.RowHeadersWidth = 51
        Me.DGV_pay.RowTemplate.Height = 100
        Me.DGV_pay.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV_pay.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_pay.Size = New System.Drawing.Size(413, 640)
        Me.DGV_pay.TabIndex = 0
        '
        'Image
        '
        Me.Image.HeaderText = "Image"
        Me.Image.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Image.MinimumWidth = 6
        Me.Image.Name = "image"
        Me.Image.ReadOnly = True
        Me.Image.Width = 125
        '
        'Lname
        '
        Me.Lname.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Lname.DefaultCellStyle = DataGridViewCellStyle17
        Me.Lname.HeaderText = "Name"
        Me.Lname.MinimumWidth = 6
        Me.Lname.Name = "lname"
        Me.Lname.ReadOnly = True
        Me.Lname.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Lname.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'showamount
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.showamount.DefaultCellStyle = DataGridViewCellStyle18
        Me.showamount.HeaderText = "showamount"
        Me.showamount.MinimumWidth = 6
        Me.showamount.Name = "showamount"
        Me.showamount.ReadOnly = True
        Me.showamount.Width = 125
        '
        'netamo
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.netamo.DefaultCellStyle = DataGridViewCellStyle19
        Me.netamo.HeaderText = "netamo"
        Me.netamo.MinimumWidth = 6
        Me.netamo.Name = "netamo"
        Me.netamo.ReadOnly = True
        Me.netamo.Visible = False
        Me.netamo.Width = 125
        '
        'codep
        '
        Me.codep.HeaderText = "codep"
        Me.codep.MinimumWidth = 6
        Me.codep.Name = "codep"
        Me.codep.ReadOnly = True
        Me.codep.Visible = False
        Me.codep.Width = 125
        '
        'ordno
        '
        Me.ordno.HeaderText = "ordno"
        Me.ordno.MinimumWidth = 6
        Me.ordno.Name = "ordno"
        Me.ordno.ReadOnly = True
        Me.ordno.Visible = False
        Me.ordno.Width = 125
        '
        'pamount
        '
        Me.pamount.HeaderText = "amount"
        Me.pamount.MinimumWidth = 6
        Me.pamount.Name = "pamount"
        Me.pamount.ReadOnly = True
        Me.pamount.Visible = False
        Me.pamount.Width = 125
        '
        'retamo
        '
        Me.retamo.HeaderText = "returnamt"
        Me.retamo.MinimumWidth = 6
        Me.retamo.Name = "retamo"
        Me.retamo.ReadOnly = True
        Me.retamo.Visible = False
        Me.retamo.Width = 125
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(9, 39)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(165, 28)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Total Items :"
        '
        'TotalItem_Label1
        '
        Me.TotalItem_Label1.BackColor = System.Drawing.Color.Transparent
        Me.TotalItem_Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalItem_Label1.ForeColor = System.Drawing.Color.Blue
        Me.TotalItem_Label1.Location = New System.Drawing.Point(175, 38)
        Me.TotalItem_Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TotalItem_Label1.Name = "TotalItem_Label1"
        Me.TotalItem_Label1.Size = New System.Drawing.Size(87, 28)
        Me.TotalItem_Label1.TabIndex = 8
        Me.TotalItem_Label1.Text = "0"
        '
        'Saving_Label
        '
        Me.Saving_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Saving_Label.BackColor = System.Drawing.Color.Transparent
        Me.Saving_Label.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Saving_Label.ForeColor = System.Drawing.Color.Green
        Me.Saving_Label.Location = New System.Drawing.Point(742, 39)
        Me.Saving_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Saving_Label.Name = "Saving_Label"
        Me.Saving_Label.Size = New System.Drawing.Size(207, 33)
        Me.Saving_Label.TabIndex = 9
        Me.Saving_Label.Text = "0"
        '
        'TotalQtyFinal_Label
        '
        Me.TotalQtyFinal_Label.BackColor = System.Drawing.Color.Transparent
        Me.TotalQtyFinal_Label.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalQtyFinal_Label.ForeColor = System.Drawing.Color.Blue
        Me.TotalQtyFinal_Label.Location = New System.Drawing.Point(433, 38)
        Me.TotalQtyFinal_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TotalQtyFinal_Label.Name = "TotalQtyFinal_Label"
        Me.TotalQtyFinal_Label.Size = New System.Drawing.Size(87, 28)
        Me.TotalQtyFinal_Label.TabIndex = 9
        Me.TotalQtyFinal_Label.Text = "0"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(616, 41)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(152, 28)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Savings :"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(276, 39)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(152, 28)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Total Qty. :"
        '
        'ReturnFromPayment_PictureBox
        '
        Me.ReturnFromPayment_PictureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReturnFromPayment_PictureBox.Image = My.Resources.Resources.buttonReturn
        Me.ReturnFromPayment_PictureBox.Location = New System.Drawing.Point(15, 725)
        Me.ReturnFromPayment_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ReturnFromPayment_PictureBox.Name = "ReturnFromPayment_PictureBox"
        Me.ReturnFromPayment_PictureBox.Size = New System.Drawing.Size(147, 135)
        Me.ReturnFromPayment_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ReturnFromPayment_PictureBox.TabIndex = 5
        Me.ReturnFromPayment_PictureBox.TabStop = False
        '
        'GoGopay_Button
        '
        Me.GoGopay_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GoGopay_Button.BackColor = System.Drawing.Color.White
        Me.GoGopay_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoGopay_Button.ForeColor = System.Drawing.Color.Blue
        Me.GoGopay_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GoGopay_Button.Location = New System.Drawing.Point(696, 793)
        Me.GoGopay_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.GoGopay_Button.Name = "GoGopay_Button"
        Me.GoGopay_Button.Size = New System.Drawing.Size(257, 60)
        Me.GoGopay_Button.TabIndex = 1
        Me.GoGopay_Button.Text = "RenreLix pay"
        Me.GoGopay_Button.UseVisualStyleBackColor = False
        Me.GoGopay_Button.Visible = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox13.Image = My.Resources.Resources.gogologo1
        Me.PictureBox13.Location = New System.Drawing.Point(617, 793)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(72, 60)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 3
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Visible = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Blue
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(958, 33)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "TRANSACTION PAY MODE"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LblReturn)
        Me.Panel1.Controls.Add(Me.LblPendingAmount)
        Me.Panel1.Controls.Add(Me.LblBillAmount)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtRec)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.lblHedName)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(413, 78)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(546, 642)
        Me.Panel1.TabIndex = 13
        '
        'LblReturn
        '
        Me.LblReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblReturn.BackColor = System.Drawing.Color.LightCyan
        Me.LblReturn.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblReturn.ForeColor = System.Drawing.Color.Blue
        Me.LblReturn.Location = New System.Drawing.Point(253, 581)
        Me.LblReturn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblReturn.Name = "LblReturn"
        Me.LblReturn.Size = New System.Drawing.Size(295, 53)
        Me.LblReturn.TabIndex = 10
        Me.LblReturn.Text = "0.00"
        Me.LblReturn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblReturn.Visible = False
        '
        'LblPendingAmount
        '
        Me.LblPendingAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPendingAmount.BackColor = System.Drawing.Color.PeachPuff
        Me.LblPendingAmount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPendingAmount.ForeColor = System.Drawing.Color.Blue
        Me.LblPendingAmount.Location = New System.Drawing.Point(267, 516)
        Me.LblPendingAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblPendingAmount.Name = "LblPendingAmount"
        Me.LblPendingAmount.Size = New System.Drawing.Size(281, 53)
        Me.LblPendingAmount.TabIndex = 9
        Me.LblPendingAmount.Text = "0.00"
        Me.LblPendingAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblBillAmount
        '
        Me.LblBillAmount.BackColor = System.Drawing.Color.LightGray
        Me.LblBillAmount.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBillAmount.ForeColor = System.Drawing.Color.Blue
        Me.LblBillAmount.Location = New System.Drawing.Point(267, 9)
        Me.LblBillAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblBillAmount.Name = "LblBillAmount"
        Me.LblBillAmount.Size = New System.Drawing.Size(281, 41)
        Me.LblBillAmount.TabIndex = 8
        Me.LblBillAmount.Text = "0.00"
        Me.LblBillAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.LightCyan
        Me.Label13.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(-1, 576)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(547, 62)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Please Return"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'txtRec
        '
        Me.txtRec.BackColor = System.Drawing.Color.MistyRose
        Me.txtRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRec.Font = New System.Drawing.Font("Arial Rounded MT Bold", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRec.ForeColor = System.Drawing.Color.Blue
        Me.txtRec.Location = New System.Drawing.Point(283, 130)
        Me.txtRec.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(251, 47)
        Me.txtRec.TabIndex = 2
        Me.txtRec.Text = "0.00"
        Me.txtRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.MistyRose
        Me.Label20.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(-1, 123)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(547, 62)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Amount Received"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.PeachPuff
        Me.Label21.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(-1, 511)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(547, 62)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Pending"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedName
        '
        Me.lblHedName.BackColor = System.Drawing.Color.LightGray
        Me.lblHedName.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedName.Location = New System.Drawing.Point(-1, 0)
        Me.lblHedName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.Size = New System.Drawing.Size(547, 62)
        Me.lblHedName.TabIndex = 1
        Me.lblHedName.Text = "Transaction Amount"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelTotals
        '
        Me.PanelTotals.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.PanelTotals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTotals.Controls.Add(Me.Label6)
        Me.PanelTotals.Controls.Add(Me.Label7)
        Me.PanelTotals.Controls.Add(Me.lblTotalBillDiscount)
        Me.PanelTotals.Controls.Add(Me.txtRoundOff)
        Me.PanelTotals.Controls.Add(Me.lblBillAmountHeader)
        Me.PanelTotals.Controls.Add(Me.lblNetAmount)
        Me.PanelTotals.Controls.Add(Me.Label26)
        Me.PanelTotals.Controls.Add(Me.Label60)
        Me.PanelTotals.Controls.Add(Me.CustomerEmail_Label)
        Me.PanelTotals.Controls.Add(Me.CustomerMobile_Label)
        Me.PanelTotals.Controls.Add(Me.lblItemDisTotalHed)
        Me.PanelTotals.Controls.Add(Me.lblVatTotalHed)
        Me.PanelTotals.Controls.Add(Me.CustomerName_Label)
        Me.PanelTotals.Controls.Add(Me.Label62)
        Me.PanelTotals.Controls.Add(Me.lblSubTotalHed)
        Me.PanelTotals.Controls.Add(Me.lblTotalSub)
        Me.PanelTotals.Controls.Add(Me.lblTotalItemDiscount)
        Me.PanelTotals.Controls.Add(Me.txtTotalVat)
        Me.PanelTotals.Controls.Add(Me.CustomerAdd_Label)
        Me.PanelTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTotals.Location = New System.Drawing.Point(0, 752)
        Me.PanelTotals.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTotals.Name = "PanelTotals"
        Me.PanelTotals.Size = New System.Drawing.Size(700, 220)
        Me.PanelTotals.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(478, 55)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(16, 25)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = ":"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(302, 60)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(175, 25)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "Discount Bill"
        '
        'lblTotalBillDiscount
        '
        Me.lblTotalBillDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalBillDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblTotalBillDiscount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalBillDiscount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBillDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotalBillDiscount.Location = New System.Drawing.Point(495, 60)
        Me.lblTotalBillDiscount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalBillDiscount.Name = "lblTotalBillDiscount"
        Me.lblTotalBillDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalBillDiscount.Size = New System.Drawing.Size(195, 25)
        Me.lblTotalBillDiscount.TabIndex = 86
        Me.lblTotalBillDiscount.Text = "0.00"
        Me.lblTotalBillDiscount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRoundOff
        '
        Me.txtRoundOff.AcceptsReturn = True
        Me.txtRoundOff.AcceptsTab = True
        Me.txtRoundOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRoundOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRoundOff.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRoundOff.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.ForeColor = System.Drawing.Color.DimGray
        Me.txtRoundOff.Location = New System.Drawing.Point(491, 132)
        Me.txtRoundOff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRoundOff.MaxLength = 0
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoundOff.Size = New System.Drawing.Size(195, 23)
        Me.txtRoundOff.TabIndex = 83
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBillAmountHeader
        '
        Me.lblBillAmountHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBillAmountHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblBillAmountHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBillAmountHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillAmountHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBillAmountHeader.Location = New System.Drawing.Point(302, 118)
        Me.lblBillAmountHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBillAmountHeader.Name = "lblBillAmountHeader"
        Me.lblBillAmountHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBillAmountHeader.Size = New System.Drawing.Size(196, 34)
        Me.lblBillAmountHeader.TabIndex = 81
        Me.lblBillAmountHeader.Text = "Net Amount"
        Me.lblBillAmountHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNetAmount
        '
        Me.lblNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblNetAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNetAmount.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNetAmount.Location = New System.Drawing.Point(214, 144)
        Me.lblNetAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNetAmount.Name = "lblNetAmount"
        Me.lblNetAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNetAmount.Size = New System.Drawing.Size(496, 57)
        Me.lblNetAmount.TabIndex = 82
        Me.lblNetAmount.Text = "0.00"
        Me.lblNetAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(478, -5)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(16, 25)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = ":"
        '
        'Label60
        '
        Me.Label60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label60.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(478, 26)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label60.Size = New System.Drawing.Size(16, 25)
        Me.Label60.TabIndex = 71
        Me.Label60.Text = ":"
        '
        'CustomerEmail_Label
        '
        Me.CustomerEmail_Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerEmail_Label.BackColor = System.Drawing.Color.Transparent
        Me.CustomerEmail_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.CustomerEmail_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerEmail_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CustomerEmail_Label.Location = New System.Drawing.Point(8, 162)
        Me.CustomerEmail_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CustomerEmail_Label.Name = "CustomerEmail_Label"
        Me.CustomerEmail_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CustomerEmail_Label.Size = New System.Drawing.Size(160, 38)
        Me.CustomerEmail_Label.TabIndex = 40
        Me.CustomerEmail_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CustomerMobile_Label
        '
        Me.CustomerMobile_Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerMobile_Label.BackColor = System.Drawing.Color.Transparent
        Me.CustomerMobile_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.CustomerMobile_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerMobile_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CustomerMobile_Label.Location = New System.Drawing.Point(8, 119)
        Me.CustomerMobile_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CustomerMobile_Label.Name = "CustomerMobile_Label"
        Me.CustomerMobile_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CustomerMobile_Label.Size = New System.Drawing.Size(160, 38)
        Me.CustomerMobile_Label.TabIndex = 40
        Me.CustomerMobile_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemDisTotalHed
        '
        Me.lblItemDisTotalHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemDisTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblItemDisTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemDisTotalHed.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemDisTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblItemDisTotalHed.Location = New System.Drawing.Point(302, 31)
        Me.lblItemDisTotalHed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItemDisTotalHed.Name = "lblItemDisTotalHed"
        Me.lblItemDisTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemDisTotalHed.Size = New System.Drawing.Size(175, 25)
        Me.lblItemDisTotalHed.TabIndex = 43
        Me.lblItemDisTotalHed.Text = "Discount Item"
        '
        'lblVatTotalHed
        '
        Me.lblVatTotalHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVatTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblVatTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVatTotalHed.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVatTotalHed.Location = New System.Drawing.Point(302, 89)
        Me.lblVatTotalHed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVatTotalHed.Name = "lblVatTotalHed"
        Me.lblVatTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVatTotalHed.Size = New System.Drawing.Size(175, 25)
        Me.lblVatTotalHed.TabIndex = 40
        Me.lblVatTotalHed.Text = "Total GST"
        '
        'CustomerName_Label
        '
        Me.CustomerName_Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerName_Label.BackColor = System.Drawing.Color.Transparent
        Me.CustomerName_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.CustomerName_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerName_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CustomerName_Label.Location = New System.Drawing.Point(8, 33)
        Me.CustomerName_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CustomerName_Label.Name = "CustomerName_Label"
        Me.CustomerName_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CustomerName_Label.Size = New System.Drawing.Size(160, 38)
        Me.CustomerName_Label.TabIndex = 44
        Me.CustomerName_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Location = New System.Drawing.Point(478, 84)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label62.Size = New System.Drawing.Size(16, 25)
        Me.Label62.TabIndex = 69
        Me.Label62.Text = ":"
        '
        'lblSubTotalHed
        '
        Me.lblSubTotalHed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotalHed.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTotalHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubTotalHed.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotalHed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSubTotalHed.Location = New System.Drawing.Point(302, 2)
        Me.lblSubTotalHed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubTotalHed.Name = "lblSubTotalHed"
        Me.lblSubTotalHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubTotalHed.Size = New System.Drawing.Size(175, 25)
        Me.lblSubTotalHed.TabIndex = 44
        Me.lblSubTotalHed.Text = "Sub Total"
        '
        'lblTotalSub
        '
        Me.lblTotalSub.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalSub.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblTotalSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalSub.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSub.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotalSub.Location = New System.Drawing.Point(495, 2)
        Me.lblTotalSub.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalSub.Name = "lblTotalSub"
        Me.lblTotalSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalSub.Size = New System.Drawing.Size(195, 25)
        Me.lblTotalSub.TabIndex = 64
        Me.lblTotalSub.Text = "0.00"
        Me.lblTotalSub.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalItemDiscount
        '
        Me.lblTotalItemDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalItemDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblTotalItemDiscount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalItemDiscount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalItemDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTotalItemDiscount.Location = New System.Drawing.Point(495, 31)
        Me.lblTotalItemDiscount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalItemDiscount.Name = "lblTotalItemDiscount"
        Me.lblTotalItemDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalItemDiscount.Size = New System.Drawing.Size(195, 25)
        Me.lblTotalItemDiscount.TabIndex = 65
        Me.lblTotalItemDiscount.Text = "0.00"
        Me.lblTotalItemDiscount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotalVat
        '
        Me.txtTotalVat.AcceptsReturn = True
        Me.txtTotalVat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalVat.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.txtTotalVat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalVat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalVat.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalVat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTotalVat.Location = New System.Drawing.Point(495, 90)
        Me.txtTotalVat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalVat.MaxLength = 0
        Me.txtTotalVat.Name = "txtTotalVat"
        Me.txtTotalVat.ReadOnly = True
        Me.txtTotalVat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalVat.Size = New System.Drawing.Size(189, 23)
        Me.txtTotalVat.TabIndex = 60
        Me.txtTotalVat.TabStop = False
        Me.txtTotalVat.Text = "0.00"
        Me.txtTotalVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CustomerAdd_Label
        '
        Me.CustomerAdd_Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerAdd_Label.BackColor = System.Drawing.Color.Transparent
        Me.CustomerAdd_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.CustomerAdd_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerAdd_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CustomerAdd_Label.Location = New System.Drawing.Point(8, 76)
        Me.CustomerAdd_Label.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CustomerAdd_Label.Name = "CustomerAdd_Label"
        Me.CustomerAdd_Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CustomerAdd_Label.Size = New System.Drawing.Size(160, 38)
        Me.CustomerAdd_Label.TabIndex = 43
        Me.CustomerAdd_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelQty
        '
        Me.PanelQty.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelQty.BackColor = System.Drawing.Color.White
        Me.PanelQty.Controls.Add(Me.Qty_TextBox)
        Me.PanelQty.Controls.Add(Me.QtyChange_Button)
        Me.PanelQty.Controls.Add(Me.PictureBox9)
        Me.PanelQty.Location = New System.Drawing.Point(273, 285)
        Me.PanelQty.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelQty.Name = "PanelQty"
        Me.PanelQty.Size = New System.Drawing.Size(472, 242)
        Me.PanelQty.TabIndex = 12
        Me.PanelQty.Visible = False
        '
        'Qty_TextBox
        '
        Me.Qty_TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Qty_TextBox.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Qty_TextBox.Location = New System.Drawing.Point(172, 41)
        Me.Qty_TextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.Qty_TextBox.Name = "Qty_TextBox"
        Me.Qty_TextBox.Size = New System.Drawing.Size(136, 46)
        Me.Qty_TextBox.TabIndex = 7
        Me.Qty_TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'QtyChange_Button
        '
        Me.QtyChange_Button.BackColor = System.Drawing.Color.DarkRed
        Me.QtyChange_Button.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QtyChange_Button.ForeColor = System.Drawing.Color.White
        Me.QtyChange_Button.Location = New System.Drawing.Point(132, 142)
        Me.QtyChange_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.QtyChange_Button.Name = "QtyChange_Button"
        Me.QtyChange_Button.Size = New System.Drawing.Size(213, 52)
        Me.QtyChange_Button.TabIndex = 4
        Me.QtyChange_Button.Text = "OK"
        Me.QtyChange_Button.UseVisualStyleBackColor = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = My.Resources.Resources.buttonQty
        Me.PictureBox9.Location = New System.Drawing.Point(-20, -16)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(508, 260)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 3
        Me.PictureBox9.TabStop = False
        '
        'PanelOkCancel
        '
        Me.PanelOkCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelOkCancel.BackColor = System.Drawing.Color.White
        Me.PanelOkCancel.Controls.Add(Me.Label16)
        Me.PanelOkCancel.Controls.Add(Me.Cancle_Button)
        Me.PanelOkCancel.Controls.Add(Me.Ok_Button)
        Me.PanelOkCancel.Controls.Add(Me.PictureBox2)
        Me.PanelOkCancel.Location = New System.Drawing.Point(487, 373)
        Me.PanelOkCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelOkCancel.Name = "PanelOkCancel"
        Me.PanelOkCancel.Size = New System.Drawing.Size(472, 242)
        Me.PanelOkCancel.TabIndex = 13
        Me.PanelOkCancel.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(160, 57)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(161, 28)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Confirm?"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cancle_Button
        '
        Me.Cancle_Button.BackColor = System.Drawing.Color.DarkRed
        Me.Cancle_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancle_Button.ForeColor = System.Drawing.Color.White
        Me.Cancle_Button.Location = New System.Drawing.Point(251, 132)
        Me.Cancle_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancle_Button.Name = "Cancle_Button"
        Me.Cancle_Button.Size = New System.Drawing.Size(152, 52)
        Me.Cancle_Button.TabIndex = 4
        Me.Cancle_Button.Text = "CANCLE"
        Me.Cancle_Button.UseVisualStyleBackColor = False
        '
        'Ok_Button
        '
        Me.Ok_Button.BackColor = System.Drawing.Color.DarkRed
        Me.Ok_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ok_Button.ForeColor = System.Drawing.Color.White
        Me.Ok_Button.Location = New System.Drawing.Point(69, 132)
        Me.Ok_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Ok_Button.Name = "Ok_Button"
        Me.Ok_Button.Size = New System.Drawing.Size(152, 52)
        Me.Ok_Button.TabIndex = 4
        Me.Ok_Button.Text = "OK"
        Me.Ok_Button.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.buttonQty
        Me.PictureBox2.Location = New System.Drawing.Point(-20, -9)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(508, 260)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'bgwNotification
        '
        '
        'PanelProgress
        '
        Me.PanelProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelProgress.BackColor = System.Drawing.Color.White
        Me.PanelProgress.Controls.Add(Me.PictureBox4)
        Me.PanelProgress.Location = New System.Drawing.Point(383, 336)
        Me.PanelProgress.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Size = New System.Drawing.Size(720, 330)
        Me.PanelProgress.TabIndex = 14
        Me.PanelProgress.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.lg_azure_round_loader
        Me.PictureBox4.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(712, 322)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'DGVBatch
        '
        Me.DGVBatch.AllowUserToAddRows = False
        Me.DGVBatch.AllowUserToDeleteRows = False
        Me.DGVBatch.AllowUserToResizeColumns = False
        Me.DGVBatch.AllowUserToResizeRows = False
        Me.DGVBatch.BackgroundColor = System.Drawing.Color.White
        Me.DGVBatch.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVBatch.ColumnHeadersHeight = 29
        Me.DGVBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVBatch.ColumnHeadersVisible = False
        Me.DGVBatch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.batchno, Me.bsph, Me.bcyl, Me.baxis, Me.mrp, Me.BatchRate, Me.id})
        Me.DGVBatch.Location = New System.Drawing.Point(371, 257)
        Me.DGVBatch.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVBatch.Name = "DGVBatch"
        Me.DGVBatch.RowHeadersVisible = False
        Me.DGVBatch.RowHeadersWidth = 51
        Me.DGVBatch.RowTemplate.Height = 50
        Me.DGVBatch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVBatch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVBatch.Size = New System.Drawing.Size(472, 308)
        Me.DGVBatch.TabIndex = 1
        Me.DGVBatch.Visible = False
        '
        'batchno
        '
        Me.batchno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.batchno.HeaderText = "BatchNo"
        Me.batchno.MinimumWidth = 6
        Me.batchno.Name = "batchno"
        Me.batchno.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'bsph
        '
        Me.bsph.HeaderText = "sph"
        Me.bsph.MinimumWidth = 6
        Me.bsph.Name = "bsph"
        Me.bsph.Visible = False
        Me.bsph.Width = 125
        '
        'bcyl
        '
        Me.bcyl.HeaderText = "cyl"
        Me.bcyl.MinimumWidth = 6
        Me.bcyl.Name = "bcyl"
        Me.bcyl.Visible = False
        Me.bcyl.Width = 125
        '
        'baxis
        '
        Me.baxis.HeaderText = "axis"
        Me.baxis.MinimumWidth = 6
        Me.baxis.Name = "baxis"
        Me.baxis.Visible = False
        Me.baxis.Width = 125
        '
        'mrp
        '
        Me.mrp.HeaderText = "MRP"
        Me.mrp.MinimumWidth = 6
        Me.mrp.Name = "mrp"
        Me.mrp.Width = 125
        '
        'BatchRate
        '
        Me.BatchRate.HeaderText = "Rate"
        Me.BatchRate.MinimumWidth = 6
        Me.BatchRate.Name = "BatchRate"
        Me.BatchRate.Width = 125
        '
        'id
        '
        Me.id.HeaderText = "id"
        Me.id.MinimumWidth = 6
        Me.id.Name = "id"
        Me.id.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.id.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.id.Visible = False
        Me.id.Width = 125
        '
        'PanelMobileNo
        '
        Me.PanelMobileNo.BackColor = System.Drawing.Color.Silver
        Me.PanelMobileNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMobileNo.Controls.Add(Me.Label19)
        Me.PanelMobileNo.Controls.Add(Me.TxtCustMobileNo)
        Me.PanelMobileNo.Location = New System.Drawing.Point(16, 266)
        Me.PanelMobileNo.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelMobileNo.Name = "PanelMobileNo"
        Me.PanelMobileNo.Size = New System.Drawing.Size(499, 131)
        Me.PanelMobileNo.TabIndex = 16
        Me.PanelMobileNo.Visible = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label19.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(497, 37)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Customer Mobile No."
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCustMobileNo
        '
        Me.TxtCustMobileNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCustMobileNo.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCustMobileNo.Location = New System.Drawing.Point(35, 41)
        Me.TxtCustMobileNo.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtCustMobileNo.Name = "TxtCustMobileNo"
        Me.TxtCustMobileNo.Size = New System.Drawing.Size(427, 46)
        Me.TxtCustMobileNo.TabIndex = 7
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 700.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 470.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PanelTotals, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelKeyBoard, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSearch, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1638, 1102)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.DGV, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 100)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(700, 652)
        Me.TableLayoutPanel3.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.LiveWeight)
        Me.Panel3.Controls.Add(Me.QtyTotal_Label)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 602)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(700, 50)
        Me.Panel3.TabIndex = 16
        '
        'LiveWeight
        '
        Me.LiveWeight.BackColor = System.Drawing.Color.SeaShell
        Me.LiveWeight.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LiveWeight.BorderRadius = 15
        Me.LiveWeight.BorderSize = 0
        Me.LiveWeight.Font = New System.Drawing.Font("Arial", 22.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LiveWeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LiveWeight.Location = New System.Drawing.Point(0, 0)
        Me.LiveWeight.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LiveWeight.Name = "LiveWeight"
        Me.LiveWeight.Size = New System.Drawing.Size(231, 49)
        Me.LiveWeight.TabIndex = 86
        Me.LiveWeight.Text = "0.00"
        Me.LiveWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'QtyTotal_Label
        '
        Me.QtyTotal_Label.BackColor = System.Drawing.Color.SeaShell
        Me.QtyTotal_Label.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.QtyTotal_Label.BorderRadius = 15
        Me.QtyTotal_Label.BorderSize = 0
        Me.QtyTotal_Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QtyTotal_Label.Location = New System.Drawing.Point(202, 2)
        Me.QtyTotal_Label.MinimumSize = New System.Drawing.Size(10, 10)
        Me.QtyTotal_Label.Name = "QtyTotal_Label"
        Me.QtyTotal_Label.Size = New System.Drawing.Size(133, 36)
        Me.QtyTotal_Label.TabIndex = 85
        Me.QtyTotal_Label.Text = "0.00"
        Me.QtyTotal_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelUser, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WavesPanel1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1168, 100)
        Me.TableLayoutPanel2.TabIndex = 10
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.waves1
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(1052, 4)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(112, 75)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.Version_Label)
        Me.WavesPanel1.Controls.Add(Me.LblSupport)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(801, 3)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(244, 94)
        Me.WavesPanel1.TabIndex = 5
        '
        'LblSupport
        '
        Me.LblSupport.BackColor = System.Drawing.Color.White
        Me.LblSupport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblSupport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSupport.ForeColor = System.Drawing.Color.Black
        Me.LblSupport.Image = My.Resources.Resources.computer_support_50px
        Me.LblSupport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblSupport.Location = New System.Drawing.Point(0, 0)
        Me.LblSupport.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSupport.Name = "LblSupport"
        Me.LblSupport.Size = New System.Drawing.Size(244, 94)
        Me.LblSupport.TabIndex = 5
        Me.LblSupport.Text = "Online Support"
        Me.LblSupport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel4.Controls.Add(Me.CloseApp_Label, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.SaveBill_PictureBox, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CLoseApp_PictureBox, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 7, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LogOff_PictureBox, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Resume_PictureBox, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.RePrint_PictureBox, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.StartNewBill_PictureBox5, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ReturnProduct_PictureBox, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.DeleteItem_PictureBox, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 975)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(694, 124)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'SaveBill_PictureBox
        '
        Me.SaveBill_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveBill_PictureBox.Image = My.Resources.Resources.buttonRupee
        Me.SaveBill_PictureBox.Location = New System.Drawing.Point(606, 4)
        Me.SaveBill_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveBill_PictureBox.Name = "SaveBill_PictureBox"
        Me.SaveBill_PictureBox.Size = New System.Drawing.Size(84, 96)
        Me.SaveBill_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.SaveBill_PictureBox.TabIndex = 2
        Me.SaveBill_PictureBox.TabStop = False
        '
        'CLoseApp_PictureBox
        '
        Me.CLoseApp_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLoseApp_PictureBox.Image = My.Resources.Resources._1546038_1
        Me.CLoseApp_PictureBox.Location = New System.Drawing.Point(4, 4)
        Me.CLoseApp_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.CLoseApp_PictureBox.Name = "CLoseApp_PictureBox"
        Me.CLoseApp_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.CLoseApp_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.CLoseApp_PictureBox.TabIndex = 1
        Me.CLoseApp_PictureBox.TabStop = False
        '
        'LogOff_PictureBox
        '
        Me.LogOff_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogOff_PictureBox.Image = My.Resources.Resources.buttonSecure
        Me.LogOff_PictureBox.Location = New System.Drawing.Point(90, 4)
        Me.LogOff_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.LogOff_PictureBox.Name = "LogOff_PictureBox"
        Me.LogOff_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.LogOff_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LogOff_PictureBox.TabIndex = 2
        Me.LogOff_PictureBox.TabStop = False
        '
        'Resume_PictureBox
        '
        Me.Resume_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Resume_PictureBox.Image = My.Resources.Resources.buttonReset
        Me.Resume_PictureBox.Location = New System.Drawing.Point(520, 4)
        Me.Resume_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.Resume_PictureBox.Name = "Resume_PictureBox"
        Me.Resume_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.Resume_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Resume_PictureBox.TabIndex = 2
        Me.Resume_PictureBox.TabStop = False
        '
        'RePrint_PictureBox
        '
        Me.RePrint_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RePrint_PictureBox.Image = My.Resources.Resources.buttonPrint
        Me.RePrint_PictureBox.Location = New System.Drawing.Point(176, 4)
        Me.RePrint_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.RePrint_PictureBox.Name = "RePrint_PictureBox"
        Me.RePrint_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.RePrint_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.RePrint_PictureBox.TabIndex = 2
        Me.RePrint_PictureBox.TabStop = False
        '
        'StartNewBill_PictureBox5
        '
        Me.StartNewBill_PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartNewBill_PictureBox5.Image = My.Resources.Resources.buttonAdd
        Me.StartNewBill_PictureBox5.Location = New System.Drawing.Point(434, 4)
        Me.StartNewBill_PictureBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.StartNewBill_PictureBox5.Name = "StartNewBill_PictureBox5"
        Me.StartNewBill_PictureBox5.Size = New System.Drawing.Size(78, 96)
        Me.StartNewBill_PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.StartNewBill_PictureBox5.TabIndex = 2
        Me.StartNewBill_PictureBox5.TabStop = False
        '
        'ReturnProduct_PictureBox
        '
        Me.ReturnProduct_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReturnProduct_PictureBox.Image = My.Resources.Resources.buttonReturnItem
        Me.ReturnProduct_PictureBox.Location = New System.Drawing.Point(262, 4)
        Me.ReturnProduct_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ReturnProduct_PictureBox.Name = "ReturnProduct_PictureBox"
        Me.ReturnProduct_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.ReturnProduct_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ReturnProduct_PictureBox.TabIndex = 2
        Me.ReturnProduct_PictureBox.TabStop = False
        '
        'DeleteItem_PictureBox
        '
        Me.DeleteItem_PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeleteItem_PictureBox.Image = My.Resources.Resources.buttonDelete
        Me.DeleteItem_PictureBox.Location = New System.Drawing.Point(348, 4)
        Me.DeleteItem_PictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteItem_PictureBox.Name = "DeleteItem_PictureBox"
        Me.DeleteItem_PictureBox.Size = New System.Drawing.Size(78, 96)
        Me.DeleteItem_PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.DeleteItem_PictureBox.TabIndex = 2
        Me.DeleteItem_PictureBox.TabStop = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.PbRefresh, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.PanelBarcode, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1168, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(470, 100)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'PbRefresh
        '
        Me.PbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.PbRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PbRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbRefresh.Image = My.Resources.Resources.REFRESH3
        Me.PbRefresh.Location = New System.Drawing.Point(374, 4)
        Me.PbRefresh.Margin = New System.Windows.Forms.Padding(4)
        Me.PbRefresh.Name = "PbRefresh"
        Me.PbRefresh.Size = New System.Drawing.Size(92, 92)
        Me.PbRefresh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbRefresh.TabIndex = 1
        Me.PbRefresh.TabStop = False
        '
        'PanelBarcode
        '
        Me.PanelBarcode.BorderColor = System.Drawing.Color.Black
        Me.PanelBarcode.BorderRadius = 40
        Me.PanelBarcode.BorderSize = 1
        Me.PanelBarcode.Controls.Add(Me.TxtBarcode)
        Me.PanelBarcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBarcode.Location = New System.Drawing.Point(3, 3)
        Me.PanelBarcode.MinimumSize = New System.Drawing.Size(50, 20)
        Me.PanelBarcode.Name = "PanelBarcode"
        Me.PanelBarcode.Padding = New System.Windows.Forms.Padding(15, 24, 15, 10)
        Me.PanelBarcode.Size = New System.Drawing.Size(364, 94)
        Me.PanelBarcode.TabIndex = 0
        '
        'TxtBarcode
        '
        Me.TxtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBarcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtBarcode.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBarcode.Location = New System.Drawing.Point(15, 24)
        Me.TxtBarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtBarcode.Name = "TxtBarcode"
        Me.TxtBarcode.Size = New System.Drawing.Size(334, 46)
        Me.TxtBarcode.TabIndex = 6
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn1.HeaderText = "id1"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 125
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn2.HeaderText = "id2"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "id3"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 125
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn4.HeaderText = "Sr."
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 45
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn5.HeaderText = "Product"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Size"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn7.HeaderText = "Sph"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 125
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn8.HeaderText = "Cyl"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 125
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn9.HeaderText = "Axis"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 125
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn10.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 60
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn11.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn12.HeaderText = "Dis%"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 60
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn13.HeaderText = "V.Disc"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 70
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn14.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn14.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 125
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn15.HeaderText = "Gst"
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 70
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn16.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Consolas", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn17.HeaderText = "showamount"
        Me.DataGridViewTextBoxColumn17.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 125
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn18.HeaderText = "netamo"
        Me.DataGridViewTextBoxColumn18.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Visible = False
        Me.DataGridViewTextBoxColumn18.Width = 125
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "codep"
        Me.DataGridViewTextBoxColumn19.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Visible = False
        Me.DataGridViewTextBoxColumn19.Width = 125
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "ordno"
        Me.DataGridViewTextBoxColumn20.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn20.Width = 125
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "amount"
        Me.DataGridViewTextBoxColumn21.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Visible = False
        Me.DataGridViewTextBoxColumn21.Width = 125
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "returnamt"
        Me.DataGridViewTextBoxColumn22.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Visible = False
        Me.DataGridViewTextBoxColumn22.Width = 125
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "MRP"
        Me.DataGridViewTextBoxColumn23.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 125
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn24.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 125
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "id"
        Me.DataGridViewTextBoxColumn25.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Width = 125
        '
        'BillingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1638, 1102)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelQty)
        Me.Controls.Add(Me.PanelOkCancel)
        Me.Controls.Add(Me.PanelMobileNo)
        Me.Controls.Add(Me.DGVBatch)
        Me.Controls.Add(Me.PanelProgress)
        Me.Controls.Add(Me.PanelPayments)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "BillingForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelUser.ResumeLayout(False)
        CType(Me.PbSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSearch.ResumeLayout(False)
        CType(Me.DGVFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelKeyBoard.ResumeLayout(False)
        CType(Me.PictNumClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumEnter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNumBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictNum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPayments.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGV_pay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReturnFromPayment_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelTotals.ResumeLayout(False)
        Me.PanelTotals.PerformLayout()
        Me.PanelQty.ResumeLayout(False)
        Me.PanelQty.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOkCancel.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProgress.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMobileNo.ResumeLayout(False)
        Me.PanelMobileNo.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.SaveBill_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLoseApp_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogOff_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Resume_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RePrint_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartNewBill_PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReturnProduct_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteItem_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.PbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBarcode.ResumeLayout(False)
        Me.PanelBarcode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
