Partial Class Selectperiodform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.chkReceipt = New System.Windows.Forms.CheckBox()
        Me.chkPayment = New System.Windows.Forms.CheckBox()
        Me.chkJournal = New System.Windows.Forms.CheckBox()
        Me.chkContra = New System.Windows.Forms.CheckBox()
        Me.chkDebitNote = New System.Windows.Forms.CheckBox()
        Me.chkCreditNote = New System.Windows.Forms.CheckBox()
        Me.panelSelect = New System.Windows.Forms.Panel()
        Me.chkPurchase = New System.Windows.Forms.CheckBox()
        Me.chkSales = New System.Windows.Forms.CheckBox()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnAccept = New WelsaVel.WavesButton()
        Me.btnMonthly = New WelsaVel.WavesButton()
        Me.btnCancel = New WelsaVel.WavesButton()
        Me.btnItemLedger = New WelsaVel.WavesButton()
        Me.LblToday = New WelsaVel.GalsaNo()
        Me.LblYesterDay = New WelsaVel.GalsaNo()
        Me.LblLast7 = New WelsaVel.GalsaNo()
        Me.LblLast15 = New WelsaVel.GalsaNo()
        Me.LblCurrMonth = New WelsaVel.GalsaNo()
        Me.LblLastMonth = New WelsaVel.GalsaNo()
        Me.LblCurrQuarter = New WelsaVel.GalsaNo()
        Me.LblLastQuarter = New WelsaVel.GalsaNo()
        Me.LblWholeYear = New WelsaVel.GalsaNo()
        Me.panelSelect.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(356, 320)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(71, 22)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Date To :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(94, 320)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(95, 22)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Date From :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtDateFrom.BackColor = System.Drawing.Color.White
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(197, 320)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(121, 22)
        Me.txtDateFrom.TabIndex = 0
        Me.txtDateFrom.ValidatingType = GetType(Date)
        '
        'txtDateTo
        '
        Me.txtDateTo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtDateTo.BackColor = System.Drawing.Color.White
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(431, 320)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
        Me.txtDateTo.TabIndex = 1
        Me.txtDateTo.ValidatingType = GetType(Date)
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Roboto", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(648, 34)
        Me.lblTitle.TabIndex = 39
        Me.lblTitle.Text = "SELECT PERIOD"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkReceipt
        '
        Me.chkReceipt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReceipt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReceipt.Location = New System.Drawing.Point(3, 7)
        Me.chkReceipt.Name = "chkReceipt"
        Me.chkReceipt.Size = New System.Drawing.Size(251, 30)
        Me.chkReceipt.TabIndex = 0
        Me.chkReceipt.Text = "Receipt Book    :"
        Me.chkReceipt.UseVisualStyleBackColor = True
        '
        'chkPayment
        '
        Me.chkPayment.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPayment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPayment.Location = New System.Drawing.Point(3, 43)
        Me.chkPayment.Name = "chkPayment"
        Me.chkPayment.Size = New System.Drawing.Size(251, 30)
        Me.chkPayment.TabIndex = 1
        Me.chkPayment.Text = "Payment Book    :"
        Me.chkPayment.UseVisualStyleBackColor = True
        '
        'chkJournal
        '
        Me.chkJournal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJournal.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJournal.Location = New System.Drawing.Point(3, 79)
        Me.chkJournal.Name = "chkJournal"
        Me.chkJournal.Size = New System.Drawing.Size(251, 30)
        Me.chkJournal.TabIndex = 2
        Me.chkJournal.Text = "Journal Book    :"
        Me.chkJournal.UseVisualStyleBackColor = True
        '
        'chkContra
        '
        Me.chkContra.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkContra.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkContra.Location = New System.Drawing.Point(3, 115)
        Me.chkContra.Name = "chkContra"
        Me.chkContra.Size = New System.Drawing.Size(251, 30)
        Me.chkContra.TabIndex = 3
        Me.chkContra.Text = "Contra Book     :"
        Me.chkContra.UseVisualStyleBackColor = True
        '
        'chkDebitNote
        '
        Me.chkDebitNote.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDebitNote.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDebitNote.Location = New System.Drawing.Point(3, 151)
        Me.chkDebitNote.Name = "chkDebitNote"
        Me.chkDebitNote.Size = New System.Drawing.Size(251, 30)
        Me.chkDebitNote.TabIndex = 4
        Me.chkDebitNote.Text = "Debit Note Book :"
        Me.chkDebitNote.UseVisualStyleBackColor = True
        '
        'chkCreditNote
        '
        Me.chkCreditNote.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreditNote.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCreditNote.Location = New System.Drawing.Point(3, 187)
        Me.chkCreditNote.Name = "chkCreditNote"
        Me.chkCreditNote.Size = New System.Drawing.Size(251, 30)
        Me.chkCreditNote.TabIndex = 5
        Me.chkCreditNote.Text = "Credit Note Book:"
        Me.chkCreditNote.UseVisualStyleBackColor = True
        '
        'panelSelect
        '
        Me.panelSelect.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.panelSelect.BackColor = System.Drawing.Color.White
        Me.panelSelect.Controls.Add(Me.chkPurchase)
        Me.panelSelect.Controls.Add(Me.chkSales)
        Me.panelSelect.Controls.Add(Me.chkJournal)
        Me.panelSelect.Controls.Add(Me.chkCreditNote)
        Me.panelSelect.Controls.Add(Me.chkReceipt)
        Me.panelSelect.Controls.Add(Me.chkDebitNote)
        Me.panelSelect.Controls.Add(Me.chkPayment)
        Me.panelSelect.Controls.Add(Me.chkContra)
        Me.panelSelect.Location = New System.Drawing.Point(192, 47)
        Me.panelSelect.Name = "panelSelect"
        Me.panelSelect.Size = New System.Drawing.Size(265, 295)
        Me.panelSelect.TabIndex = 0
        '
        'chkPurchase
        '
        Me.chkPurchase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPurchase.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPurchase.Location = New System.Drawing.Point(3, 259)
        Me.chkPurchase.Name = "chkPurchase"
        Me.chkPurchase.Size = New System.Drawing.Size(251, 30)
        Me.chkPurchase.TabIndex = 7
        Me.chkPurchase.Text = "Purchase Book   :"
        Me.chkPurchase.UseVisualStyleBackColor = True
        '
        'chkSales
        '
        Me.chkSales.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSales.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSales.Location = New System.Drawing.Point(3, 223)
        Me.chkSales.Name = "chkSales"
        Me.chkSales.Size = New System.Drawing.Size(251, 30)
        Me.chkSales.TabIndex = 6
        Me.chkSales.Text = "Sales Book      :"
        Me.chkSales.UseVisualStyleBackColor = True
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.White
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.Label25)
        Me.panelMain.Controls.Add(Me.Label26)
        Me.panelMain.Controls.Add(Me.txtDateTo)
        Me.panelMain.Controls.Add(Me.btnAccept)
        Me.panelMain.Controls.Add(Me.txtDateFrom)
        Me.panelMain.Controls.Add(Me.btnMonthly)
        Me.panelMain.Controls.Add(Me.btnCancel)
        Me.panelMain.Controls.Add(Me.btnItemLedger)
        Me.panelMain.Controls.Add(Me.TableLayoutPanel1)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 34)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(648, 542)
        Me.panelMain.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblToday, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblYesterDay, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLast7, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLast15, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCurrMonth, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLastMonth, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCurrQuarter, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLastQuarter, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblWholeYear, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(37, 355)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(575, 115)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Navy
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.close_window_48px
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(599, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 31)
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAccept.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnAccept.BorderRadius = 20
        Me.btnAccept.BorderSize = 0
        Me.btnAccept.FlatAppearance.BorderSize = 0
        Me.btnAccept.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.Blue
        Me.btnAccept.Image = My.Resources.Resources.LEDGER
        Me.btnAccept.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAccept.Location = New System.Drawing.Point(42, 480)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(119, 39)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "&Ledger"
        Me.btnAccept.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAccept.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'btnMonthly
        '
        Me.btnMonthly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMonthly.BackColor = System.Drawing.Color.White
        Me.btnMonthly.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnMonthly.BorderRadius = 20
        Me.btnMonthly.BorderSize = 0
        Me.btnMonthly.FlatAppearance.BorderSize = 0
        Me.btnMonthly.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnMonthly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMonthly.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.Color.Blue
        Me.btnMonthly.Image = My.Resources.Resources.MONTHLY
        Me.btnMonthly.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnMonthly.Location = New System.Drawing.Point(190, 480)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.Size = New System.Drawing.Size(119, 39)
        Me.btnMonthly.TabIndex = 3
        Me.btnMonthly.Text = "&Monthly"
        Me.btnMonthly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMonthly.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMonthly.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnCancel.BorderRadius = 20
        Me.btnCancel.BorderSize = 0
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Image = My.Resources.Resources.Cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.Location = New System.Drawing.Point(490, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(119, 39)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnItemLedger
        '
        Me.btnItemLedger.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnItemLedger.BackColor = System.Drawing.Color.White
        Me.btnItemLedger.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnItemLedger.BorderRadius = 20
        Me.btnItemLedger.BorderSize = 0
        Me.btnItemLedger.FlatAppearance.BorderSize = 0
        Me.btnItemLedger.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.btnItemLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnItemLedger.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemLedger.ForeColor = System.Drawing.Color.Blue
        Me.btnItemLedger.Image = My.Resources.Resources.ITEMS
        Me.btnItemLedger.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnItemLedger.Location = New System.Drawing.Point(337, 480)
        Me.btnItemLedger.Name = "btnItemLedger"
        Me.btnItemLedger.Size = New System.Drawing.Size(119, 39)
        Me.btnItemLedger.TabIndex = 4
        Me.btnItemLedger.Text = "&Items"
        Me.btnItemLedger.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItemLedger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnItemLedger.UseVisualStyleBackColor = False
        '
        'LblToday
        '
        Me.LblToday.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblToday.BackColor = System.Drawing.Color.LightGray
        Me.LblToday.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblToday.BorderRadius = 15
        Me.LblToday.BorderSize = 0
        Me.LblToday.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblToday.Location = New System.Drawing.Point(41, 7)
        Me.LblToday.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblToday.Name = "LblToday"
        Me.LblToday.Size = New System.Drawing.Size(107, 23)
        Me.LblToday.TabIndex = 0
        Me.LblToday.Text = "Today"
        Me.LblToday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblYesterDay
        '
        Me.LblYesterDay.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblYesterDay.BackColor = System.Drawing.Color.LightGray
        Me.LblYesterDay.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblYesterDay.BorderRadius = 15
        Me.LblYesterDay.BorderSize = 0
        Me.LblYesterDay.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblYesterDay.Location = New System.Drawing.Point(233, 7)
        Me.LblYesterDay.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblYesterDay.Name = "LblYesterDay"
        Me.LblYesterDay.Size = New System.Drawing.Size(107, 23)
        Me.LblYesterDay.TabIndex = 0
        Me.LblYesterDay.Text = "Yesterday"
        Me.LblYesterDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLast7
        '
        Me.LblLast7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblLast7.BackColor = System.Drawing.Color.LightGray
        Me.LblLast7.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblLast7.BorderRadius = 15
        Me.LblLast7.BorderSize = 0
        Me.LblLast7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLast7.Location = New System.Drawing.Point(426, 7)
        Me.LblLast7.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblLast7.Name = "LblLast7"
        Me.LblLast7.Size = New System.Drawing.Size(107, 23)
        Me.LblLast7.TabIndex = 0
        Me.LblLast7.Text = "Last 7 Days"
        Me.LblLast7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLast15
        '
        Me.LblLast15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblLast15.BackColor = System.Drawing.Color.LightGray
        Me.LblLast15.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblLast15.BorderRadius = 15
        Me.LblLast15.BorderSize = 0
        Me.LblLast15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLast15.Location = New System.Drawing.Point(41, 45)
        Me.LblLast15.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblLast15.Name = "LblLast15"
        Me.LblLast15.Size = New System.Drawing.Size(107, 23)
        Me.LblLast15.TabIndex = 0
        Me.LblLast15.Text = "Last 15 Days"
        Me.LblLast15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCurrMonth
        '
        Me.LblCurrMonth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblCurrMonth.BackColor = System.Drawing.Color.LightGray
        Me.LblCurrMonth.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblCurrMonth.BorderRadius = 15
        Me.LblCurrMonth.BorderSize = 0
        Me.LblCurrMonth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCurrMonth.Location = New System.Drawing.Point(233, 45)
        Me.LblCurrMonth.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblCurrMonth.Name = "LblCurrMonth"
        Me.LblCurrMonth.Size = New System.Drawing.Size(107, 23)
        Me.LblCurrMonth.TabIndex = 0
        Me.LblCurrMonth.Text = "Current Month"
        Me.LblCurrMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLastMonth
        '
        Me.LblLastMonth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblLastMonth.BackColor = System.Drawing.Color.LightGray
        Me.LblLastMonth.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblLastMonth.BorderRadius = 15
        Me.LblLastMonth.BorderSize = 0
        Me.LblLastMonth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLastMonth.Location = New System.Drawing.Point(426, 45)
        Me.LblLastMonth.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblLastMonth.Name = "LblLastMonth"
        Me.LblLastMonth.Size = New System.Drawing.Size(107, 23)
        Me.LblLastMonth.TabIndex = 0
        Me.LblLastMonth.Text = "Last Month"
        Me.LblLastMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCurrQuarter
        '
        Me.LblCurrQuarter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblCurrQuarter.BackColor = System.Drawing.Color.LightGray
        Me.LblCurrQuarter.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblCurrQuarter.BorderRadius = 15
        Me.LblCurrQuarter.BorderSize = 0
        Me.LblCurrQuarter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCurrQuarter.Location = New System.Drawing.Point(41, 84)
        Me.LblCurrQuarter.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblCurrQuarter.Name = "LblCurrQuarter"
        Me.LblCurrQuarter.Size = New System.Drawing.Size(107, 23)
        Me.LblCurrQuarter.TabIndex = 0
        Me.LblCurrQuarter.Text = "Current Quarter"
        Me.LblCurrQuarter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLastQuarter
        '
        Me.LblLastQuarter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblLastQuarter.BackColor = System.Drawing.Color.LightGray
        Me.LblLastQuarter.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblLastQuarter.BorderRadius = 15
        Me.LblLastQuarter.BorderSize = 0
        Me.LblLastQuarter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLastQuarter.Location = New System.Drawing.Point(233, 84)
        Me.LblLastQuarter.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblLastQuarter.Name = "LblLastQuarter"
        Me.LblLastQuarter.Size = New System.Drawing.Size(107, 23)
        Me.LblLastQuarter.TabIndex = 0
        Me.LblLastQuarter.Text = "Last Quarter"
        Me.LblLastQuarter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblWholeYear
        '
        Me.LblWholeYear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblWholeYear.BackColor = System.Drawing.Color.Maroon
        Me.LblWholeYear.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblWholeYear.BorderRadius = 15
        Me.LblWholeYear.BorderSize = 0
        Me.LblWholeYear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWholeYear.ForeColor = System.Drawing.Color.White
        Me.LblWholeYear.Location = New System.Drawing.Point(426, 84)
        Me.LblWholeYear.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblWholeYear.Name = "LblWholeYear"
        Me.LblWholeYear.Size = New System.Drawing.Size(107, 23)
        Me.LblWholeYear.TabIndex = 0
        Me.LblWholeYear.Text = "Whole Year"
        Me.LblWholeYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Selectperiodform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(648, 576)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.panelSelect)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Selectperiodform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.panelSelect.ResumeLayout(False)
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
