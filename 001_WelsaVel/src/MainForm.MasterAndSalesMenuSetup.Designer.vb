Partial Class mainform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.directquit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuLicenseAgr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuNewUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuModifyCompanyMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator69 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuRegisterCompany = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRegisterFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator72 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuPayAmcOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPayDueAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPucTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuNewPUC = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuNewPUCPetrol = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditPUC = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuDelePUC = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPUCDailyReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPUCMonthlyReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCheckUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator77 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator75 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator76 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator73 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator74 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.frameDeveloper = New System.Windows.Forms.TableLayoutPanel()
        Me.MenuCopyRatesFromOtherBranch = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PbCustLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.frameDeveloper.SuspendLayout()
        Me.SuspendLayout()
        '
        'PbCustLogo
        '
        Me.PbCustLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.PbCustLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbCustLogo.Enabled = False
        Me.PbCustLogo.Image = Global.WelsaVel.My.Resources.Resources.your_logo_here
        Me.PbCustLogo.Location = New System.Drawing.Point(1047, 0)
        Me.PbCustLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.PbCustLogo.Name = "PbCustLogo"
        Me.PbCustLogo.Size = New System.Drawing.Size(101, 90)
        Me.PbCustLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbCustLogo.TabIndex = 60
        Me.PbCustLogo.TabStop = False
        '
        'DgvUser
        '
        Me.DgvUser.AllowUserToAddRows = False
        Me.DgvUser.AllowUserToDeleteRows = False
        Me.DgvUser.AllowUserToResizeColumns = False
        Me.DgvUser.AllowUserToResizeRows = False
        Me.DgvUser.BackgroundColor = System.Drawing.Color.White
        Me.DgvUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DgvUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvUser.ColumnHeadersVisible = False
        Me.DgvUser.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUser})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvUser.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgvUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvUser.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvUser.Enabled = False
        Me.DgvUser.GridColor = System.Drawing.Color.White
        Me.DgvUser.Location = New System.Drawing.Point(479, 0)
        Me.DgvUser.Margin = New System.Windows.Forms.Padding(0)
        Me.DgvUser.Name = "DgvUser"
        Me.DgvUser.ReadOnly = True
        Me.DgvUser.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DgvUser.RowHeadersVisible = False
        Me.DgvUser.RowHeadersWidth = 51
        Me.DgvUser.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvUser.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DgvUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvUser.Size = New System.Drawing.Size(568, 90)
        Me.DgvUser.TabIndex = 61
        '
        'colUser
        '
        Me.colUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUser.DefaultCellStyle = DataGridViewCellStyle4
        Me.colUser.HeaderText = "Column1"
        Me.colUser.MinimumWidth = 6
        Me.colUser.Name = "colUser"
        Me.colUser.ReadOnly = True
        '
        'DgvComp
        '
        Me.DgvComp.AllowUserToAddRows = False
        Me.DgvComp.AllowUserToDeleteRows = False
        Me.DgvComp.AllowUserToResizeColumns = False
        Me.DgvComp.AllowUserToResizeRows = False
        Me.DgvComp.BackgroundColor = System.Drawing.Color.White
        Me.DgvComp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DgvComp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvComp.ColumnHeadersVisible = False
        Me.DgvComp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colComp})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvComp.DefaultCellStyle = DataGridViewCellStyle1
        Me.DgvComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvComp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DgvComp.Enabled = False
        Me.DgvComp.GridColor = System.Drawing.Color.White
        Me.DgvComp.Location = New System.Drawing.Point(100, 0)
        Me.DgvComp.Margin = New System.Windows.Forms.Padding(0)
        Me.DgvComp.Name = "DgvComp"
        Me.DgvComp.ReadOnly = True
        Me.DgvComp.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DgvComp.RowHeadersVisible = False
        Me.DgvComp.RowHeadersWidth = 51
        Me.DgvComp.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvComp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DgvComp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvComp.Size = New System.Drawing.Size(379, 90)
        Me.DgvComp.TabIndex = 46
        '
        'colComp
        '
        Me.colComp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colComp.DefaultCellStyle = DataGridViewCellStyle3
        Me.colComp.HeaderText = "Column1"
        Me.colComp.MinimumWidth = 6
        Me.colComp.Name = "colComp"
        Me.colComp.ReadOnly = True
        '
        'imgLogo
        '
        Me.imgLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgLogo.Enabled = False
        Me.imgLogo.Image = Global.WelsaVel.My.Resources.Resources.waves_logo
        Me.imgLogo.Location = New System.Drawing.Point(0, 0)
        Me.imgLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.Size = New System.Drawing.Size(100, 90)
        Me.imgLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLogo.TabIndex = 45
        Me.imgLogo.TabStop = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1
        '
        'menuChequeClearence
        '
        Me.menuChequeClearence.Name = "menuChequeClearence"
        Me.menuChequeClearence.Size = New System.Drawing.Size(191, 22)
        Me.menuChequeClearence.Text = "Cheque Clearence"
        '
        'MainMenu
        '
        Me.MainMenu.Appearance = Me.AppearanceControl1
        Me.MainMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainMenu.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mast, Me.menuStudents, Me.transactionmenu, Me.menuLoanDetails, Me.brickstran, Me.menuOPD, Me.menuIPD, Me.menuDiagnosis, Me.LicenceMenu, Me.Payroll, Me.accounts, Me.books, Me.menuFinalBooks, Me.Inventeries, Me.DailyAnalysisMenu, Me.menuReportManager, Me.hmssetup, Me.htkeys, Me.menuHelp, Me.menuPucTransaction, Me.MenuCheckUpdates})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Padding = New System.Windows.Forms.Padding(5, 2, 5, 0)
        Me.MainMenu.Size = New System.Drawing.Size(1148, 30)
        Me.MainMenu.TabIndex = 47
        Me.MainMenu.Text = "CustomizableMenuStrip1"
        Me.MainMenu.Visible = False
        '
        'AppearanceControl1
        '
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBackground = -16273
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientBegin = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientEnd = -22964
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientMiddle = -15500
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intPressedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intSelectedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientBegin = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientEnd = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientMiddle = -20115
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intHighlight = -6771246
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.BorderHighlight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorderHighlight = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientBegin = -34
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientEnd = -13432
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientMiddle = -7764
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intDark = -14204554
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intLight = -1
        Me.AppearanceControl1.CustomAppearance.GripAppearance.Light = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientBegin = -1839105
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientEnd = -8674080
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientMiddle = -3415556
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientBegin = -3416586
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientEnd = -9266217
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientMiddle = -6175239
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intBorder = -16777216
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientBegin = -4144960
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientEnd = -8355712
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientMiddle = -12566464
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelected = -4414
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientBegin = -34
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientEnd = -13432
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientBegin = System.Drawing.Color.Silver
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientEnd = System.Drawing.Color.Gray
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientBegin = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientEnd = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intBorder = -16765546
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientBegin = -8355712
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientEnd = -4144960
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientBegin = -8408582
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientEnd = -16763503
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientMiddle = -11370544
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intDark = -9794357
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intLight = -919041
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intBorder = -12885604
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intDropDownBackground = -592138
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientBegin = -1839105
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientEnd = -8674080
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientMiddle = -3415556
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientEnd = -3876102
        Me.AppearanceControl1.Preset = WavesControlsLib.AppearanceControl.enumPresetStyles.OfficeXP
        Me.AppearanceControl1.Renderer.RoundedEdges = True
        '
        'mast
        '
        Me.mast.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.class_Renamed, Me.subj, Me.classsubject, Me.invmaster, Me.menuRates, Me.menuHospitalMaster, Me.ledger, Me.accountgroup, Me.menuopeningbalances, Me.menuCRM, Me.menuPersonalDirectory, Me.menuWaterWorks, Me.ToolStripSeparator50, Me.menuComplains})
        Me.mast.ForeColor = System.Drawing.Color.Black
        Me.mast.Name = "mast"
        Me.mast.Size = New System.Drawing.Size(83, 28)
        Me.mast.Tag = "&Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.mast.Text = "Mast&er"
        Me.mast.ToolTipText = "All Masters are created here"
        '
        'class_Renamed
        '
        Me.class_Renamed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.classedit, Me.menuSchoolBatchList})
        Me.class_Renamed.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.class_Renamed.Name = "class_Renamed"
        Me.class_Renamed.Size = New System.Drawing.Size(315, 34)
        Me.class_Renamed.Tag = "Class Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.class_Renamed.Text = "Class Master"
        '
        'classedit
        '
        Me.classedit.Name = "classedit"
        Me.classedit.Size = New System.Drawing.Size(197, 30)
        Me.classedit.Tag = "Class list|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.classedit.Text = "Class list"
        '
        'menuSchoolBatchList
        '
        Me.menuSchoolBatchList.Name = "menuSchoolBatchList"
        Me.menuSchoolBatchList.Size = New System.Drawing.Size(197, 30)
        Me.menuSchoolBatchList.Text = "Batch List"
        '
        'subj
        '
        Me.subj.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.subedit})
        Me.subj.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.subj.Name = "subj"
        Me.subj.Size = New System.Drawing.Size(315, 34)
        Me.subj.Tag = "Subject Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.subj.Text = "Subject Master"
        '
        'subedit
        '
        Me.subedit.Name = "subedit"
        Me.subedit.Size = New System.Drawing.Size(212, 30)
        Me.subedit.Tag = "subject List|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.subedit.Text = "subject List"
        '
        'classsubject
        '
        Me.classsubject.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mapping})
        Me.classsubject.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.classsubject.Name = "classsubject"
        Me.classsubject.Size = New System.Drawing.Size(315, 34)
        Me.classsubject.Tag = "Class/ Subject Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.classsubject.Text = "Class/ Subject Master"
        '
        'mapping
        '
        Me.mapping.Name = "mapping"
        Me.mapping.Size = New System.Drawing.Size(379, 30)
        Me.mapping.Tag = "Class Wise Subject Mapping|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.mapping.Text = "Class Wise Subject Mapping"
        '
        'invmaster
        '
        Me.invmaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itemmaster, Me.grpmaster, Me.catgMasterMenu, Me.sepratorStore, Me.menuStoreList, Me.menuHSNSACcodeList, Me.MenuKitchenMaster})
        Me.invmaster.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.invmaster.Name = "invmaster"
        Me.invmaster.Size = New System.Drawing.Size(315, 34)
        Me.invmaster.Tag = "&Inventory Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.invmaster.Text = "&Inventory Master"
        '
        'itemmaster
        '
        Me.itemmaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itemadd, Me.itemedit, Me.itemdelete, Me.ToolStripSeparator62, Me.menuImportProductFromServer})
        Me.itemmaster.Name = "itemmaster"
        Me.itemmaster.Size = New System.Drawing.Size(310, 30)
        Me.itemmaster.Tag = "&Item Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.itemmaster.Text = "&Item Master"
        '
        'itemadd
        '
        Me.itemadd.Name = "itemadd"
        Me.itemadd.Size = New System.Drawing.Size(249, 30)
        Me.itemadd.Tag = "&Add|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.itemadd.Text = "&Add"
        '
        'itemedit
        '
        Me.itemedit.Name = "itemedit"
        Me.itemedit.Size = New System.Drawing.Size(249, 30)
        Me.itemedit.Tag = "&Edit|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.itemedit.Text = "&Edit"
        '
        'itemdelete
        '
        Me.itemdelete.Name = "itemdelete"
        Me.itemdelete.Size = New System.Drawing.Size(249, 30)
        Me.itemdelete.Tag = "&Delete|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.itemdelete.Text = "&Delete"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        Me.ToolStripSeparator62.Size = New System.Drawing.Size(246, 6)
        '
        'menuImportProductFromServer
        '
        Me.menuImportProductFromServer.Name = "menuImportProductFromServer"
        Me.menuImportProductFromServer.Size = New System.Drawing.Size(249, 30)
        Me.menuImportProductFromServer.Text = "Import Product"
        '
        'grpmaster
        '
        Me.grpmaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.groupaddmenu, Me.groupeditmenu, Me.groupdeletemenu})
        Me.grpmaster.Name = "grpmaster"
        Me.grpmaster.Size = New System.Drawing.Size(310, 30)
        Me.grpmaster.Tag = "&Group Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.grpmaster.Text = "&Group Master"
        '
        'groupaddmenu
        '
        Me.groupaddmenu.Name = "groupaddmenu"
        Me.groupaddmenu.Size = New System.Drawing.Size(163, 30)
        Me.groupaddmenu.Tag = "&Add|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.groupaddmenu.Text = "&Add"
        '
        'groupeditmenu
        '
        Me.groupeditmenu.Name = "groupeditmenu"
        Me.groupeditmenu.Size = New System.Drawing.Size(163, 30)
        Me.groupeditmenu.Tag = "&Edit|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.groupeditmenu.Text = "&Edit"
        '
        'groupdeletemenu
        '
        Me.groupdeletemenu.Name = "groupdeletemenu"
        Me.groupdeletemenu.Size = New System.Drawing.Size(163, 30)
        Me.groupdeletemenu.Tag = "&Delete|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.groupdeletemenu.Text = "&Delete"
        '
        'catgMasterMenu
        '
        Me.catgMasterMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.catgMastEditMenu})
        Me.catgMasterMenu.Name = "catgMasterMenu"
        Me.catgMasterMenu.Size = New System.Drawing.Size(310, 30)
        Me.catgMasterMenu.Text = "&Categary Master"
        '
        'catgMastEditMenu
        '
        Me.catgMastEditMenu.Name = "catgMastEditMenu"
        Me.catgMastEditMenu.Size = New System.Drawing.Size(231, 30)
        Me.catgMastEditMenu.Text = "Categary List"
        '
        'sepratorStore
        '
        Me.sepratorStore.Name = "sepratorStore"
        Me.sepratorStore.Size = New System.Drawing.Size(307, 6)
        '
        'menuStoreList
        '
        Me.menuStoreList.Name = "menuStoreList"
        Me.menuStoreList.Size = New System.Drawing.Size(310, 30)
        Me.menuStoreList.Text = "Store List"
        '
        'menuHSNSACcodeList
        '
        Me.menuHSNSACcodeList.Name = "menuHSNSACcodeList"
        Me.menuHSNSACcodeList.Size = New System.Drawing.Size(310, 30)
        Me.menuHSNSACcodeList.Text = "HSN/SAC CODE LIST"
        '
        'MenuKitchenMaster
        '
        Me.MenuKitchenMaster.Name = "MenuKitchenMaster"
        Me.MenuKitchenMaster.Size = New System.Drawing.Size(310, 30)
        Me.MenuKitchenMaster.Text = "Kitchen Master"
        '
        'menuRates
        '
        Me.menuRates.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRateList, Me.menuRateListDate, Me.PartyWisePriceListMenu, Me.QtyWisePriceListMenu, Me.menuSetOfItems})
        Me.menuRates.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuRates.Name = "menuRates"
        Me.menuRates.Size = New System.Drawing.Size(315, 34)
        Me.menuRates.Tag = "Rate Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuRates.Text = "Rate Master"
        '
        'menuRateList
        '
        Me.menuRateList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPriceListAllItem, Me.menuPriceListCompany})
        Me.menuRateList.Name = "menuRateList"
        Me.menuRateList.Size = New System.Drawing.Size(304, 30)
        Me.menuRateList.Tag = "Price List|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuRateList.Text = "Price List"
        '
        'menuPriceListAllItem
        '
        Me.menuPriceListAllItem.Name = "menuPriceListAllItem"
        Me.menuPriceListAllItem.Size = New System.Drawing.Size(247, 30)
        Me.menuPriceListAllItem.Text = "All Items"
        '
        'menuPriceListCompany
        '
        Me.menuPriceListCompany.Name = "menuPriceListCompany"
        Me.menuPriceListCompany.Size = New System.Drawing.Size(247, 30)
        Me.menuPriceListCompany.Text = "Company Wise"
        '
        'menuRateListDate
        '
        Me.menuRateListDate.Name = "menuRateListDate"
        Me.menuRateListDate.Size = New System.Drawing.Size(304, 30)
        Me.menuRateListDate.Tag = "Price List Date Wise|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuRateListDate.Text = "Price List Date Wise"
        '
        'PartyWisePriceListMenu
        '
        Me.PartyWisePriceListMenu.Name = "PartyWisePriceListMenu"
        Me.PartyWisePriceListMenu.Size = New System.Drawing.Size(304, 30)
        Me.PartyWisePriceListMenu.Text = "Party Wise Price List"
        '
        'QtyWisePriceListMenu
        '
        Me.QtyWisePriceListMenu.Name = "QtyWisePriceListMenu"
        Me.QtyWisePriceListMenu.Size = New System.Drawing.Size(304, 30)
        Me.QtyWisePriceListMenu.Text = "Qty wise Price List"
        '
        'menuSetOfItems
        '
        Me.menuSetOfItems.Name = "menuSetOfItems"
        Me.menuSetOfItems.Size = New System.Drawing.Size(304, 30)
        Me.menuSetOfItems.Text = "Formula"
        '
        'menuHospitalMaster
        '
        Me.menuHospitalMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuConsultantMaster, Me.menuConsultantSaringMaster, Me.menuConsultantSpecializationMaster, Me.menuConsultantDepartmentMaster, Me.ToolStripSeparator32, Me.menuHospitalCaseMaster, Me.menuHospitalChargesGroupMaster, Me.menuHospitalChargesMaster, Me.ToolStripSeparator33, Me.menuRoomMaster})
        Me.menuHospitalMaster.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuHospitalMaster.Name = "menuHospitalMaster"
        Me.menuHospitalMaster.Size = New System.Drawing.Size(315, 34)
        Me.menuHospitalMaster.Text = "Hospital Master"
        '
        'menuConsultantMaster
        '
        Me.menuConsultantMaster.Name = "menuConsultantMaster"
        Me.menuConsultantMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuConsultantMaster.Text = "Consultant Master"
        '
        'menuConsultantSaringMaster
        '
        Me.menuConsultantSaringMaster.Name = "menuConsultantSaringMaster"
        Me.menuConsultantSaringMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuConsultantSaringMaster.Text = "Consultant Sharing Master"
        '
        'menuConsultantSpecializationMaster
        '
        Me.menuConsultantSpecializationMaster.Name = "menuConsultantSpecializationMaster"
        Me.menuConsultantSpecializationMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuConsultantSpecializationMaster.Text = "Consultant Specialization Master"
        '
        'menuConsultantDepartmentMaster
        '
        Me.menuConsultantDepartmentMaster.Name = "menuConsultantDepartmentMaster"
        Me.menuConsultantDepartmentMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuConsultantDepartmentMaster.Text = "Consultant Department Master"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(426, 6)
        '
        'menuHospitalCaseMaster
        '
        Me.menuHospitalCaseMaster.Name = "menuHospitalCaseMaster"
        Me.menuHospitalCaseMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuHospitalCaseMaster.Text = "Case Master"
        '
        'menuHospitalChargesGroupMaster
        '
        Me.menuHospitalChargesGroupMaster.Name = "menuHospitalChargesGroupMaster"
        Me.menuHospitalChargesGroupMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuHospitalChargesGroupMaster.Text = "Billing Charges Group Master"
        '
        'menuHospitalChargesMaster
        '
        Me.menuHospitalChargesMaster.Name = "menuHospitalChargesMaster"
        Me.menuHospitalChargesMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuHospitalChargesMaster.Text = "Billing Charges Master"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(426, 6)
        '
        'menuRoomMaster
        '
        Me.menuRoomMaster.Name = "menuRoomMaster"
        Me.menuRoomMaster.Size = New System.Drawing.Size(429, 30)
        Me.menuRoomMaster.Text = "Room Master"
        '
        'ledger
        '
        Me.ledger.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ledadd, Me.lededit, Me.leddel, Me.ToolStripSeparator18, Me.menuSalesAdd, Me.menuSalesEdit, Me.menuSalesDelete, Me.ToolStripSeparator19, Me.menuPurchaseAdd, Me.menuPurchaesEdit, Me.menuPurchaseDelete})
        Me.ledger.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ledger.Name = "ledger"
        Me.ledger.Size = New System.Drawing.Size(315, 34)
        Me.ledger.Tag = "Ledger Master|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.ledger.Text = "Ledger Master"
        '
        'ledadd
        '
        Me.ledadd.Name = "ledadd"
        Me.ledadd.Size = New System.Drawing.Size(261, 30)
        Me.ledadd.Tag = "Add|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.ledadd.Text = "Add Ledger"
        '
        'lededit
        '
        Me.lededit.Name = "lededit"
        Me.lededit.Size = New System.Drawing.Size(261, 30)
        Me.lededit.Tag = "Edit|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.lededit.Text = "Edit Ledger"
        '
        'leddel
        '
        Me.leddel.Name = "leddel"
        Me.leddel.Size = New System.Drawing.Size(261, 30)
        Me.leddel.Tag = "Delete|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.leddel.Text = "Delete Ledger"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(258, 6)
        '
        'menuSalesAdd
        '
        Me.menuSalesAdd.Name = "menuSalesAdd"
        Me.menuSalesAdd.Size = New System.Drawing.Size(261, 30)
        Me.menuSalesAdd.Text = "Sales Add"
        '
        'menuSalesEdit
        '
        Me.menuSalesEdit.Name = "menuSalesEdit"
        Me.menuSalesEdit.Size = New System.Drawing.Size(261, 30)
        Me.menuSalesEdit.Text = "Sales Edit"
        '
        'menuSalesDelete
        '
        Me.menuSalesDelete.Name = "menuSalesDelete"
        Me.menuSalesDelete.Size = New System.Drawing.Size(261, 30)
        Me.menuSalesDelete.Text = "Sales Delete"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(258, 6)
        '
        'menuPurchaseAdd
        '
        Me.menuPurchaseAdd.Name = "menuPurchaseAdd"
        Me.menuPurchaseAdd.Size = New System.Drawing.Size(261, 30)
        Me.menuPurchaseAdd.Text = "Purchase Add"
        '
        'menuPurchaesEdit
        '
        Me.menuPurchaesEdit.Name = "menuPurchaesEdit"
        Me.menuPurchaesEdit.Size = New System.Drawing.Size(261, 30)
        Me.menuPurchaesEdit.Text = "Purchase Edit"
        '
        'menuPurchaseDelete
        '
        Me.menuPurchaseDelete.Name = "menuPurchaseDelete"
        Me.menuPurchaseDelete.Size = New System.Drawing.Size(261, 30)
        Me.menuPurchaseDelete.Text = "Purchase Delete"
        '
        'accountgroup
        '
        Me.accountgroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuaccountgroupadd, Me.menuaccountgroupedit})
        Me.accountgroup.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accountgroup.Name = "accountgroup"
        Me.accountgroup.Size = New System.Drawing.Size(315, 34)
        Me.accountgroup.Tag = "&Account Groups|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.accountgroup.Text = "&Account Groups"
        '
        'menuaccountgroupadd
        '
        Me.menuaccountgroupadd.Name = "menuaccountgroupadd"
        Me.menuaccountgroupadd.Size = New System.Drawing.Size(271, 30)
        Me.menuaccountgroupadd.Tag = "Add Group|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuaccountgroupadd.Text = "Add Group"
        '
        'menuaccountgroupedit
        '
        Me.menuaccountgroupedit.Name = "menuaccountgroupedit"
        Me.menuaccountgroupedit.Size = New System.Drawing.Size(271, 30)
        Me.menuaccountgroupedit.Tag = "Edit Group Name|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuaccountgroupedit.Text = "Edit Group Name"
        '
        'menuopeningbalances
        '
        Me.menuopeningbalances.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuLedgerOpening, Me.ToolStripSeparator81, Me.menuStockOpening, Me.menuStockOpeningBarcode})
        Me.menuopeningbalances.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuopeningbalances.Name = "menuopeningbalances"
        Me.menuopeningbalances.Size = New System.Drawing.Size(315, 34)
        Me.menuopeningbalances.Tag = "Opening Balances|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuopeningbalances.Text = "Opening Balances"
        '
        'menuLedgerOpening
        '
        Me.menuLedgerOpening.Name = "menuLedgerOpening"
        Me.menuLedgerOpening.Size = New System.Drawing.Size(423, 30)
        Me.menuLedgerOpening.Tag = "&Ledger Opening|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuLedgerOpening.Text = "&Ledger Opening"
        '
        'ToolStripSeparator81
        '
        Me.ToolStripSeparator81.Name = "ToolStripSeparator81"
        Me.ToolStripSeparator81.Size = New System.Drawing.Size(420, 6)
        '
        'menuStockOpening
        '
        Me.menuStockOpening.Name = "menuStockOpening"
        Me.menuStockOpening.Size = New System.Drawing.Size(423, 30)
        Me.menuStockOpening.Tag = "&Stock Opening|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuStockOpening.Text = "&Stock Opening"
        '
        'menuStockOpeningBarcode
        '
        Me.menuStockOpeningBarcode.Name = "menuStockOpeningBarcode"
        Me.menuStockOpeningBarcode.Size = New System.Drawing.Size(423, 30)
        Me.menuStockOpeningBarcode.Text = "&Stock Opening: BARCODE WISE"
        '
        'menuCRM
        '
        Me.menuCRM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCRM_Customers})
        Me.menuCRM.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuCRM.Name = "menuCRM"
        Me.menuCRM.Size = New System.Drawing.Size(315, 34)
        Me.menuCRM.Text = "C.R.M."
        '
        'menuCRM_Customers
        '
        Me.menuCRM_Customers.Name = "menuCRM_Customers"
        Me.menuCRM_Customers.Size = New System.Drawing.Size(189, 28)
        Me.menuCRM_Customers.Text = "Customers"
        '
        'menuPersonalDirectory
        '
        Me.menuPersonalDirectory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuMembers, Me.menuMembersGroups})
        Me.menuPersonalDirectory.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuPersonalDirectory.Name = "menuPersonalDirectory"
        Me.menuPersonalDirectory.Size = New System.Drawing.Size(315, 34)
        Me.menuPersonalDirectory.Text = "Directory"
        '
        'menuMembers
        '
        Me.menuMembers.Name = "menuMembers"
        Me.menuMembers.Size = New System.Drawing.Size(177, 28)
        Me.menuMembers.Text = "Members"
        '
        'menuMembersGroups
        '
        Me.menuMembersGroups.Name = "menuMembersGroups"
        Me.menuMembersGroups.Size = New System.Drawing.Size(177, 28)
        Me.menuMembersGroups.Text = "Groups"
        '
        'menuWaterWorks
        '
        Me.menuWaterWorks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuWWMR4, Me.menuWWledgers, Me.menuWWOutStanding, Me.menuWWSubmit, Me.menuWWBillGenerator, Me.menuWWDuplicateRecd, Me.menuWWBinder, Me.ToolStripSeparator59, Me.menuWWCustomers, Me.menuWWDisableBill, Me.menuWWCustomersSeries, Me.MenuWWCustomerHindiEditing})
        Me.menuWaterWorks.Name = "menuWaterWorks"
        Me.menuWaterWorks.Size = New System.Drawing.Size(315, 34)
        Me.menuWaterWorks.Text = "Water Works"
        '
        'menuWWMR4
        '
        Me.menuWWMR4.Name = "menuWWMR4"
        Me.menuWWMR4.Size = New System.Drawing.Size(340, 28)
        Me.menuWWMR4.Text = "MR-4"
        '
        'menuWWledgers
        '
        Me.menuWWledgers.Name = "menuWWledgers"
        Me.menuWWledgers.Size = New System.Drawing.Size(340, 28)
        Me.menuWWledgers.Text = "Ledgers"
        '
        'menuWWOutStanding
        '
        Me.menuWWOutStanding.Name = "menuWWOutStanding"
        Me.menuWWOutStanding.Size = New System.Drawing.Size(340, 28)
        Me.menuWWOutStanding.Text = "Out Standing"
        '
        'menuWWSubmit
        '
        Me.menuWWSubmit.Name = "menuWWSubmit"
        Me.menuWWSubmit.Size = New System.Drawing.Size(340, 28)
        Me.menuWWSubmit.Text = "Submit All Receipts"
        '
        'menuWWBillGenerator
        '
        Me.menuWWBillGenerator.Name = "menuWWBillGenerator"
        Me.menuWWBillGenerator.Size = New System.Drawing.Size(340, 28)
        Me.menuWWBillGenerator.Text = "Bill Generator"
        '
        'menuWWDuplicateRecd
        '
        Me.menuWWDuplicateRecd.Name = "menuWWDuplicateRecd"
        Me.menuWWDuplicateRecd.Size = New System.Drawing.Size(340, 28)
        Me.menuWWDuplicateRecd.Text = "Double Receipts"
        '
        'menuWWBinder
        '
        Me.menuWWBinder.Name = "menuWWBinder"
        Me.menuWWBinder.Size = New System.Drawing.Size(340, 28)
        Me.menuWWBinder.Text = "Binder"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New System.Drawing.Size(337, 6)
        '
        'menuWWCustomers
        '
        Me.menuWWCustomers.Name = "menuWWCustomers"
        Me.menuWWCustomers.Size = New System.Drawing.Size(340, 28)
        Me.menuWWCustomers.Text = "Customers"
        '
        'menuWWDisableBill
        '
        Me.menuWWDisableBill.Name = "menuWWDisableBill"
        Me.menuWWDisableBill.Size = New System.Drawing.Size(340, 28)
        Me.menuWWDisableBill.Text = "Disable Bill Calculations"
        '
        'menuWWCustomersSeries
        '
        Me.menuWWCustomersSeries.Name = "menuWWCustomersSeries"
        Me.menuWWCustomersSeries.Size = New System.Drawing.Size(340, 28)
        Me.menuWWCustomersSeries.Text = "Customers: Edit Series"
        '
        'MenuWWCustomerHindiEditing
        '
        Me.MenuWWCustomerHindiEditing.Name = "MenuWWCustomerHindiEditing"
        Me.MenuWWCustomerHindiEditing.Size = New System.Drawing.Size(340, 28)
        Me.MenuWWCustomerHindiEditing.Text = "Customer Hindi Name Editing"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(312, 6)
        '
        'menuComplains
        '
        Me.menuComplains.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuComplainList})
        Me.menuComplains.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuComplains.ForeColor = System.Drawing.Color.Blue
        Me.menuComplains.Name = "menuComplains"
        Me.menuComplains.Size = New System.Drawing.Size(315, 34)
        Me.menuComplains.Text = "Complains"
        '
        'menuComplainList
        '
        Me.menuComplainList.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuComplainList.Name = "menuComplainList"
        Me.menuComplainList.Size = New System.Drawing.Size(248, 28)
        Me.menuComplainList.Text = "List of Complains"
        '
        'menuStudents
        '
        Me.menuStudents.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuStudentNewAddmission, Me.menuStudentAddmissionList, Me.menuFeesEmi, Me.ToolStripSeparator52, Me.menuFaculrySalaryEntry, Me.menuFacultySalaryList, Me.ToolStripSeparator53, Me.menuFacultyReports, Me.ToolStripSeparator54, Me.menuCoursesReports})
        Me.menuStudents.Name = "menuStudents"
        Me.menuStudents.Size = New System.Drawing.Size(90, 28)
        Me.menuStudents.Text = "Student"
        '
        'menuStudentNewAddmission
        '
        Me.menuStudentNewAddmission.Name = "menuStudentNewAddmission"
        Me.menuStudentNewAddmission.Size = New System.Drawing.Size(256, 28)
        Me.menuStudentNewAddmission.Text = "New Addmission"
        '
        'menuStudentAddmissionList
        '
        Me.menuStudentAddmissionList.Name = "menuStudentAddmissionList"
        Me.menuStudentAddmissionList.Size = New System.Drawing.Size(256, 28)
        Me.menuStudentAddmissionList.Text = "Addmission List"
        '
        'menuFeesEmi
        '
        Me.menuFeesEmi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFeesEmiStructure, Me.menuFeesEmiStructureList})
        Me.menuFeesEmi.Name = "menuFeesEmi"
        Me.menuFeesEmi.Size = New System.Drawing.Size(256, 28)
        Me.menuFeesEmi.Text = "Fees EMI"
        '
        'menuFeesEmiStructure
        '
        Me.menuFeesEmiStructure.Name = "menuFeesEmiStructure"
        Me.menuFeesEmiStructure.Size = New System.Drawing.Size(230, 28)
        Me.menuFeesEmiStructure.Text = "Define Structure"
        '
        'menuFeesEmiStructureList
        '
        Me.menuFeesEmiStructureList.Name = "menuFeesEmiStructureList"
        Me.menuFeesEmiStructureList.Size = New System.Drawing.Size(230, 28)
        Me.menuFeesEmiStructureList.Text = "Fees EMI List"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(253, 6)
        '
        'menuFaculrySalaryEntry
        '
        Me.menuFaculrySalaryEntry.Name = "menuFaculrySalaryEntry"
        Me.menuFaculrySalaryEntry.Size = New System.Drawing.Size(256, 28)
        Me.menuFaculrySalaryEntry.Text = "Faculty Salary Entry"
        '
        'menuFacultySalaryList
        '
        Me.menuFacultySalaryList.Name = "menuFacultySalaryList"
        Me.menuFacultySalaryList.Size = New System.Drawing.Size(256, 28)
        Me.menuFacultySalaryList.Text = "Faculty Salary List"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(253, 6)
        '
        'menuFacultyReports
        '
        Me.menuFacultyReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFacultySalarySummary, Me.menuFacultySalaryRegister})
        Me.menuFacultyReports.Name = "menuFacultyReports"
        Me.menuFacultyReports.Size = New System.Drawing.Size(256, 28)
        Me.menuFacultyReports.Text = "Faculty Reports"
        '
        'menuFacultySalarySummary
        '
        Me.menuFacultySalarySummary.Name = "menuFacultySalarySummary"
        Me.menuFacultySalarySummary.Size = New System.Drawing.Size(290, 28)
        Me.menuFacultySalarySummary.Text = "Faculty Salary Summary"
        '
        'menuFacultySalaryRegister
        '
        Me.menuFacultySalaryRegister.Name = "menuFacultySalaryRegister"
        Me.menuFacultySalaryRegister.Size = New System.Drawing.Size(290, 28)
        Me.menuFacultySalaryRegister.Text = "Faculty Salary Register"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        Me.ToolStripSeparator54.Size = New System.Drawing.Size(253, 6)
        '
        'menuCoursesReports
        '
        Me.menuCoursesReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCourseSalarySummary, Me.menuCourseSalaryRegister})
        Me.menuCoursesReports.Name = "menuCoursesReports"
        Me.menuCoursesReports.Size = New System.Drawing.Size(256, 28)
        Me.menuCoursesReports.Text = "Course Reports"
        '
        'menuCourseSalarySummary
        '
        Me.menuCourseSalarySummary.Name = "menuCourseSalarySummary"
        Me.menuCourseSalarySummary.Size = New System.Drawing.Size(235, 28)
        Me.menuCourseSalarySummary.Text = "Course Summary"
        '
        'menuCourseSalaryRegister
        '
        Me.menuCourseSalaryRegister.Name = "menuCourseSalaryRegister"
        Me.menuCourseSalaryRegister.Size = New System.Drawing.Size(235, 28)
        Me.menuCourseSalaryRegister.Text = "Course Register"
        '
        'transactionmenu
        '
        Me.transactionmenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRentIssue, Me.menuSepratorRent, Me.menuStitching, Me.sepratorStitching, Me.menuJobCard, Me.Salesmenu, Me.menuPurchase, Me.ToolStripSeparator20, Me.menuSalesReturn, Me.menuPurchaseReturn, Me.menuSaleReturnWaste, Me.menuPurchaseReturnWaste, Me.menuReplacementIssue, Me.menuReplacementReceive, Me.menuPriceDiffSale, Me.menuPriceDiffPurchase, Me.menuOtherIssue, Me.menuOtherReceive, Me.ToolStripSeparator21, Me.menuSalesOrder, Me.menuPurchaseOrder, Me.MenuVehicleDetails})
        Me.transactionmenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.transactionmenu.Name = "transactionmenu"
        Me.transactionmenu.Padding = New System.Windows.Forms.Padding(0)
        Me.transactionmenu.Size = New System.Drawing.Size(110, 28)
        Me.transactionmenu.Tag = "&Transaction|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.transactionmenu.Text = "&Transaction"
        '
        'menuRentIssue
        '
        Me.menuRentIssue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRentIssueNew, Me.menuRentIssueModify, Me.ToolStripSeparator44, Me.menuRentReports})
        Me.menuRentIssue.Name = "menuRentIssue"
        Me.menuRentIssue.Size = New System.Drawing.Size(358, 28)
        Me.menuRentIssue.Text = "Rent Booking"
        '
        'menuRentIssueNew
        '
        Me.menuRentIssueNew.Name = "menuRentIssueNew"
        Me.menuRentIssueNew.Size = New System.Drawing.Size(159, 28)
        Me.menuRentIssueNew.Text = "New"
        '
        'menuRentIssueModify
        '
        Me.menuRentIssueModify.Name = "menuRentIssueModify"
        Me.menuRentIssueModify.Size = New System.Drawing.Size(159, 28)
        Me.menuRentIssueModify.Text = "Modify"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(156, 6)
        '
        'menuRentReports
        '
        Me.menuRentReports.Name = "menuRentReports"
        Me.menuRentReports.Size = New System.Drawing.Size(159, 28)
        Me.menuRentReports.Text = "Reports"
        '
        'menuSepratorRent
        '
        Me.menuSepratorRent.Name = "menuSepratorRent"
        Me.menuSepratorRent.Size = New System.Drawing.Size(355, 6)
        '
        'menuStitching
        '
        Me.menuStitching.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuStitchingNew, Me.menuStitchingModify, Me.ToolStripSeparator41, Me.menuStitchingTailorDressMapping, Me.menuStitchingTailorBooking})
        Me.menuStitching.Name = "menuStitching"
        Me.menuStitching.Size = New System.Drawing.Size(358, 28)
        Me.menuStitching.Text = "Stitching "
        '
        'menuStitchingNew
        '
        Me.menuStitchingNew.Name = "menuStitchingNew"
        Me.menuStitchingNew.Size = New System.Drawing.Size(300, 28)
        Me.menuStitchingNew.Text = "New"
        '
        'menuStitchingModify
        '
        Me.menuStitchingModify.Name = "menuStitchingModify"
        Me.menuStitchingModify.Size = New System.Drawing.Size(300, 28)
        Me.menuStitchingModify.Text = "Modify"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(297, 6)
        '
        'menuStitchingTailorDressMapping
        '
        Me.menuStitchingTailorDressMapping.Name = "menuStitchingTailorDressMapping"
        Me.menuStitchingTailorDressMapping.Size = New System.Drawing.Size(300, 28)
        Me.menuStitchingTailorDressMapping.Text = "Tailor V/s Dress Mapping"
        '
        'menuStitchingTailorBooking
        '
        Me.menuStitchingTailorBooking.Name = "menuStitchingTailorBooking"
        Me.menuStitchingTailorBooking.Size = New System.Drawing.Size(300, 28)
        Me.menuStitchingTailorBooking.Text = "Tailor wise Booking"
        '
        'sepratorStitching
        '
        Me.sepratorStitching.Name = "sepratorStitching"
        Me.sepratorStitching.Size = New System.Drawing.Size(355, 6)
        '
        'menuJobCard
        '
        Me.menuJobCard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.jobEntryMenu, Me.jobModifyMenu, Me.SepreatorJobImport, Me.menuImportJob, Me.menuExportJob, Me.ToolStripSeparator82, Me.MenuToolCalculationOptical})
        Me.menuJobCard.Name = "menuJobCard"
        Me.menuJobCard.Size = New System.Drawing.Size(358, 28)
        Me.menuJobCard.Text = "Jobs"
        '
        'jobEntryMenu
        '
        Me.jobEntryMenu.Name = "jobEntryMenu"
        Me.jobEntryMenu.Size = New System.Drawing.Size(227, 28)
        Me.jobEntryMenu.Text = "&Job New "
        '
        'jobModifyMenu
        '
        Me.jobModifyMenu.Name = "jobModifyMenu"
        Me.jobModifyMenu.Size = New System.Drawing.Size(227, 28)
        Me.jobModifyMenu.Text = "&Job Modify"
        '
        'SepreatorJobImport
        '
        Me.SepreatorJobImport.Name = "SepreatorJobImport"
        Me.SepreatorJobImport.Size = New System.Drawing.Size(224, 6)
        '
        'menuImportJob
        '
        Me.menuImportJob.Name = "menuImportJob"
        Me.menuImportJob.Size = New System.Drawing.Size(227, 28)
        Me.menuImportJob.Text = "Job Import"
        '
        'menuExportJob
        '
        Me.menuExportJob.Name = "menuExportJob"
        Me.menuExportJob.Size = New System.Drawing.Size(227, 28)
        Me.menuExportJob.Text = "Job Export"
        '
        'ToolStripSeparator82
        '
        Me.ToolStripSeparator82.Name = "ToolStripSeparator82"
        Me.ToolStripSeparator82.Size = New System.Drawing.Size(224, 6)
        '
        'MenuToolCalculationOptical
        '
        Me.MenuToolCalculationOptical.Name = "MenuToolCalculationOptical"
        Me.MenuToolCalculationOptical.Size = New System.Drawing.Size(227, 28)
        Me.MenuToolCalculationOptical.Text = "Tool Calculation"
        '
        'Salesmenu
        '
        Me.Salesmenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRestaurentBilling, Me.menuPOSbilling, Me.separatorRestaurent, Me.newsalesmenu, Me.newSaleChallanMenu, Me.menu1, Me.modifysalesmenu, Me.ModifySaleChallanMenu, Me.menuImportChallanOrBills, Me.separatorISP, Me.menuISPBilling, Me.menuMachineReading, Me.menuMetreReading, Me.menuWineStoreParcha})
        Me.Salesmenu.Name = "Salesmenu"
        Me.Salesmenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.Salesmenu.Size = New System.Drawing.Size(358, 28)
        Me.Salesmenu.Tag = "&Sales|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.Salesmenu.Text = "&Sale"
        Me.Salesmenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'menuRestaurentBilling
        '
        Me.menuRestaurentBilling.Name = "menuRestaurentBilling"
        Me.menuRestaurentBilling.Size = New System.Drawing.Size(284, 28)
        Me.menuRestaurentBilling.Text = "Retail Billing"
        '
        'menuPOSbilling
        '
        Me.menuPOSbilling.Name = "menuPOSbilling"
        Me.menuPOSbilling.Size = New System.Drawing.Size(284, 28)
        Me.menuPOSbilling.Text = "POS Billing"
        '
        'separatorRestaurent
        '
        Me.separatorRestaurent.Name = "separatorRestaurent"
        Me.separatorRestaurent.Size = New System.Drawing.Size(281, 6)
        '
        'newsalesmenu
        '
        Me.newsalesmenu.Name = "newsalesmenu"
        Me.newsalesmenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.newsalesmenu.Size = New System.Drawing.Size(284, 28)
        Me.newsalesmenu.Tag = "&New Bill|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.newsalesmenu.Text = "&New Bill"
        '
        'newSaleChallanMenu
        '
        Me.newSaleChallanMenu.Name = "newSaleChallanMenu"
        Me.newSaleChallanMenu.Size = New System.Drawing.Size(284, 28)
        Me.newSaleChallanMenu.Text = "&New Challan"
        '
        'menu1
        '
        Me.menu1.Name = "menu1"
        Me.menu1.Size = New System.Drawing.Size(281, 6)
        '
        'modifysalesmenu
        '
        Me.modifysalesmenu.Name = "modifysalesmenu"
        Me.modifysalesmenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.modifysalesmenu.Size = New System.Drawing.Size(284, 28)
        Me.modifysalesmenu.Tag = "&Modify Bill|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.modifysalesmenu.Text = "&Modify Bill"
        '
        'ModifySaleChallanMenu
        '
        Me.ModifySaleChallanMenu.Name = "ModifySaleChallanMenu"
        Me.ModifySaleChallanMenu.Size = New System.Drawing.Size(284, 28)
        Me.ModifySaleChallanMenu.Text = "&Modify Challan"
        '
        'menuImportChallanOrBills
        '
        Me.menuImportChallanOrBills.Name = "menuImportChallanOrBills"
        Me.menuImportChallanOrBills.Size = New System.Drawing.Size(284, 28)
        Me.menuImportChallanOrBills.Text = "Import Challan or Bills"
        '
        'separatorISP
        '
        Me.separatorISP.Name = "separatorISP"
        Me.separatorISP.Size = New System.Drawing.Size(281, 6)
        '
        'menuISPBilling
        '
        Me.menuISPBilling.Name = "menuISPBilling"
        Me.menuISPBilling.Size = New System.Drawing.Size(284, 28)
        Me.menuISPBilling.Text = "Auto Billing"
        '
        'menuMachineReading
        '
        Me.menuMachineReading.Name = "menuMachineReading"
        Me.menuMachineReading.Size = New System.Drawing.Size(284, 28)
        Me.menuMachineReading.Text = "Machine Reading"
        '
        'menuMetreReading
        '
        Me.menuMetreReading.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuNewMeterReading, Me.menuModifyMeterReading})
        Me.menuMetreReading.Name = "menuMetreReading"
        Me.menuMetreReading.Size = New System.Drawing.Size(284, 28)
        Me.menuMetreReading.Text = "Metre Reading"
        '
        'menuNewMeterReading
        '
        Me.menuNewMeterReading.Name = "menuNewMeterReading"
        Me.menuNewMeterReading.Size = New System.Drawing.Size(225, 28)
        Me.menuNewMeterReading.Text = "New Reading"
        '
        'menuModifyMeterReading
        '
        Me.menuModifyMeterReading.Name = "menuModifyMeterReading"
        Me.menuModifyMeterReading.Size = New System.Drawing.Size(225, 28)
        Me.menuModifyMeterReading.Text = "Modify Reading"
        '
        'menuWineStoreParcha
        '
        Me.menuWineStoreParcha.Name = "menuWineStoreParcha"
        Me.menuWineStoreParcha.Size = New System.Drawing.Size(284, 28)
        Me.menuWineStoreParcha.Text = "PARCHA"
        '
        'menuPurchase
        '
        Me.menuPurchase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newPurchaseMenu, Me.newPurchaseChallanMenu, Me.ToolStripSeparator7, Me.modifyPurchaseMenu, Me.modifyPurchasechallanMenu, Me.ToolStripSeparator79, Me.menuImportPurchaseApp})
        Me.menuPurchase.Name = "menuPurchase"
        Me.menuPurchase.Size = New System.Drawing.Size(358, 28)
        Me.menuPurchase.Tag = "Purchase|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPurchase.Text = "Purchase"
        '
        'newPurchaseMenu
        '
        Me.newPurchaseMenu.Name = "newPurchaseMenu"
        Me.newPurchaseMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.newPurchaseMenu.Size = New System.Drawing.Size(334, 28)
        Me.newPurchaseMenu.Text = "&New Purchase"
        '
        'newPurchaseChallanMenu
        '
        Me.newPurchaseChallanMenu.Name = "newPurchaseChallanMenu"
        Me.newPurchaseChallanMenu.Size = New System.Drawing.Size(334, 28)
        Me.newPurchaseChallanMenu.Text = "&New Challan"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(331, 6)
        '
        'modifyPurchaseMenu
        '
        Me.modifyPurchaseMenu.Name = "modifyPurchaseMenu"
        Me.modifyPurchaseMenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.modifyPurchaseMenu.Size = New System.Drawing.Size(334, 28)
        Me.modifyPurchaseMenu.Text = "&Modify Purchase"
        '
        'modifyPurchasechallanMenu
        '
        Me.modifyPurchasechallanMenu.Name = "modifyPurchasechallanMenu"
        Me.modifyPurchasechallanMenu.Size = New System.Drawing.Size(334, 28)
        Me.modifyPurchasechallanMenu.Text = "&Modify Challan"
        '
        'ToolStripSeparator79
        '
        Me.ToolStripSeparator79.Name = "ToolStripSeparator79"
        Me.ToolStripSeparator79.Size = New System.Drawing.Size(331, 6)
        '
        'menuImportPurchaseApp
        '
        Me.menuImportPurchaseApp.Name = "menuImportPurchaseApp"
        Me.menuImportPurchaseApp.Size = New System.Drawing.Size(334, 28)
        Me.menuImportPurchaseApp.Text = "Import Purchase : APP"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(355, 6)
        '
        'menuSalesReturn
        '
        Me.menuSalesReturn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newSalesReturnMenu, Me.newSaleReturnChallanMenu, Me.ModifySalesReturnmenu, Me.modifySaleReturnChallanMenu, Me.ToolStripSeparator80, Me.menuImportSalesReturnApp})
        Me.menuSalesReturn.Name = "menuSalesReturn"
        Me.menuSalesReturn.Size = New System.Drawing.Size(358, 28)
        Me.menuSalesReturn.Tag = "Sales Return / Credit Note|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuSalesReturn.Text = "Sales Return / Credit Note"
        '
        'newSalesReturnMenu
        '
        Me.newSalesReturnMenu.Name = "newSalesReturnMenu"
        Me.newSalesReturnMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.newSalesReturnMenu.Size = New System.Drawing.Size(357, 28)
        Me.newSalesReturnMenu.Text = "&New Credit Note"
        '
        'newSaleReturnChallanMenu
        '
        Me.newSaleReturnChallanMenu.Name = "newSaleReturnChallanMenu"
        Me.newSaleReturnChallanMenu.Size = New System.Drawing.Size(357, 28)
        Me.newSaleReturnChallanMenu.Text = "&New Challan"
        '
        'ModifySalesReturnmenu
        '
        Me.ModifySalesReturnmenu.Name = "ModifySalesReturnmenu"
        Me.ModifySalesReturnmenu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ModifySalesReturnmenu.Size = New System.Drawing.Size(357, 28)
        Me.ModifySalesReturnmenu.Text = "&Modify Credit Note"
        '
        'modifySaleReturnChallanMenu
        '
        Me.modifySaleReturnChallanMenu.Name = "modifySaleReturnChallanMenu"
        Me.modifySaleReturnChallanMenu.Size = New System.Drawing.Size(357, 28)
        Me.modifySaleReturnChallanMenu.Text = "&Modify Challan"
        '
        'ToolStripSeparator80
        '
        Me.ToolStripSeparator80.Name = "ToolStripSeparator80"
        Me.ToolStripSeparator80.Size = New System.Drawing.Size(354, 6)
        '
        'menuImportSalesReturnApp
        '
        Me.menuImportSalesReturnApp.Name = "menuImportSalesReturnApp"
        Me.menuImportSalesReturnApp.Size = New System.Drawing.Size(357, 28)
        Me.menuImportSalesReturnApp.Text = "Import Sales Return : APP"
        '
        'menuPurchaseReturn
        '
        Me.menuPurchaseReturn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newPurchReturnMenu, Me.newPurchaseReturnChallan, Me.modifyPurchReturnMenu, Me.modifyPurchaseReturnChallanMenu})
        Me.menuPurchaseReturn.Name = "menuPurchaseReturn"
        Me.menuPurchaseReturn.Size = New System.Drawing.Size(358, 28)
        Me.menuPurchaseReturn.Tag = "Purchase Return / Debit Note|(Checked=0)(Enabled=-1)(Visible=-1)(WindowList=0)"
        Me.menuPurchaseReturn.Text = "Purchase Return / Debit Note"
        '
        'newPurchReturnMenu
        '
        Me.newPurchReturnMenu.Name = "newPurchReturnMenu"
        Me.newPurchReturnMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.newPurchReturnMenu.Size = New System.Drawing.Size(352, 28)
        Me.newPurchReturnMenu.Text = "&New Debit Note"
        '
        'newPurchaseReturnChallan
        '
        Me.newPurchaseReturnChallan.Name = "newPurchaseReturnChallan"
        Me.newPurchaseReturnChallan.Size = New System.Drawing.Size(352, 28)
        Me.newPurchaseReturnChallan.Text = "&New Challan"
        '
        'modifyPurchReturnMenu
        '
        Me.modifyPurchReturnMenu.Name = "modifyPurchReturnMenu"
    End Sub

End Class
