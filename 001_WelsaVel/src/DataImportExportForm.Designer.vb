Partial Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelExport = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtInventory = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtExported = New System.Windows.Forms.TextBox
        Me.txtTfReceipt = New System.Windows.Forms.TextBox
        Me.lblReceipt = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtTfPR = New System.Windows.Forms.TextBox
        Me.txtTfPurchase = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblDebit = New System.Windows.Forms.Label
        Me.lblJournal = New System.Windows.Forms.Label
        Me.txtTfDrNote = New System.Windows.Forms.TextBox
        Me.txtTfJournal = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCredit = New System.Windows.Forms.Label
        Me.lblPayment = New System.Windows.Forms.Label
        Me.txtTfCrNote = New System.Windows.Forms.TextBox
        Me.lblPR = New System.Windows.Forms.Label
        Me.lblSR = New System.Windows.Forms.Label
        Me.txtTfPayment = New System.Windows.Forms.TextBox
        Me.lblSale = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtTfSR = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtTfSales = New System.Windows.Forms.TextBox
        Me.txtOpening = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtReceived = New System.Windows.Forms.TextBox
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnCancelReort = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.txtReportFor = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panelImport = New System.Windows.Forms.Panel
        Me.txtDupDateWise = New System.Windows.Forms.TextBox
        Me.txtDuplicate = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtImportOpening = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtTfOI = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TxtTfOR = New System.Windows.Forms.TextBox
        Me.LblOI = New System.Windows.Forms.Label
        Me.LblOR = New System.Windows.Forms.Label
        Me.panelExport.SuspendLayout()
        Me.panelImport.SuspendLayout()
        Me.SuspendLayout()
        'panelExport
        Me.panelExport.BackColor = System.Drawing.Color.LightCyan
        Me.panelExport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelExport.Controls.Add(Me.Panel1)
        Me.panelExport.Controls.Add(Me.txtInventory)
        Me.panelExport.Controls.Add(Me.Label3)
        Me.panelExport.Controls.Add(Me.Label4)
        Me.panelExport.Controls.Add(Me.txtExported)
        Me.panelExport.Controls.Add(Me.txtTfReceipt)
        Me.panelExport.Controls.Add(Me.lblReceipt)
        Me.panelExport.Controls.Add(Me.Label15)
        Me.panelExport.Controls.Add(Me.TxtTfOR)
        Me.panelExport.Controls.Add(Me.TxtTfOI)
        Me.panelExport.Controls.Add(Me.Label17)
        Me.panelExport.Controls.Add(Me.txtTfPR)
        Me.panelExport.Controls.Add(Me.Label12)
        Me.panelExport.Controls.Add(Me.txtTfPurchase)
        Me.panelExport.Controls.Add(Me.Label16)
        Me.panelExport.Controls.Add(Me.Label37)
        Me.panelExport.Controls.Add(Me.lblDebit)
        Me.panelExport.Controls.Add(Me.lblJournal)
        Me.panelExport.Controls.Add(Me.txtTfDrNote)
        Me.panelExport.Controls.Add(Me.txtTfJournal)
        Me.panelExport.Controls.Add(Me.Label8)
        Me.panelExport.Controls.Add(Me.Label1)
        Me.panelExport.Controls.Add(Me.lblCredit)
        Me.panelExport.Controls.Add(Me.lblPayment)
        Me.panelExport.Controls.Add(Me.txtTfCrNote)
        Me.panelExport.Controls.Add(Me.LblOR)
        Me.panelExport.Controls.Add(Me.LblOI)
        Me.panelExport.Controls.Add(Me.lblPR)
        Me.panelExport.Controls.Add(Me.lblSR)
        Me.panelExport.Controls.Add(Me.txtTfPayment)
        Me.panelExport.Controls.Add(Me.lblSale)
        Me.panelExport.Controls.Add(Me.Label7)
        Me.panelExport.Controls.Add(Me.Label10)
        Me.panelExport.Controls.Add(Me.Label49)
        Me.panelExport.Controls.Add(Me.txtTfSR)
        Me.panelExport.Controls.Add(Me.Label19)
        Me.panelExport.Controls.Add(Me.txtTfSales)
        Me.panelExport.Controls.Add(Me.txtOpening)
        Me.panelExport.Controls.Add(Me.Label2)
        Me.panelExport.Controls.Add(Me.Label11)
        Me.panelExport.Controls.Add(Me.txtReceived)
        Me.panelExport.Controls.Add(Me.txtDateTo)
        Me.panelExport.Controls.Add(Me.Label13)
        Me.panelExport.Controls.Add(Me.txtDateFrom)
        Me.panelExport.Controls.Add(Me.Label14)
        Me.panelExport.Controls.Add(Me.btnCancelReort)
        Me.panelExport.Controls.Add(Me.btnExport)
        Me.panelExport.Location = New System.Drawing.Point(0, 32)
        Me.panelExport.Name = "panelExport"
        Me.panelExport.Size = New System.Drawing.Size(580, 552)
        Me.panelExport.TabIndex = 1
        'Panel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(15, 182)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(549, 1)
        Me.Panel1.TabIndex = 39
        'txtInventory
        Me.txtInventory.BackColor = System.Drawing.Color.LightCyan
        Me.txtInventory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInventory.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInventory.ForeColor = System.Drawing.Color.Navy
        Me.txtInventory.Location = New System.Drawing.Point(258, 63)
        Me.txtInventory.Name = "txtInventory"
        Me.txtInventory.ReadOnly = True
        Me.txtInventory.Size = New System.Drawing.Size(217, 22)
        Me.txtInventory.TabIndex = 2
        Me.txtInventory.Text = "WITH INVENTORY"
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 23)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Export Accounts   :"
        'Label4
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 23)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Exported Entries  :"
        'txtExported
        Me.txtExported.BackColor = System.Drawing.Color.LightCyan
        Me.txtExported.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExported.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExported.ForeColor = System.Drawing.Color.Navy
        Me.txtExported.Location = New System.Drawing.Point(258, 94)
        Me.txtExported.Name = "txtExported"
        Me.txtExported.ReadOnly = True
        Me.txtExported.Size = New System.Drawing.Size(113, 22)
        Me.txtExported.TabIndex = 3
        Me.txtExported.Text = "YES"
        'txtTfReceipt
        Me.txtTfReceipt.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfReceipt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfReceipt.ForeColor = System.Drawing.Color.Navy
        Me.txtTfReceipt.Location = New System.Drawing.Point(258, 360)
        Me.txtTfReceipt.Name = "txtTfReceipt"
        Me.txtTfReceipt.ReadOnly = True
        Me.txtTfReceipt.Size = New System.Drawing.Size(70, 22)
        Me.txtTfReceipt.TabIndex = 12
        Me.txtTfReceipt.Text = "YES"
        'lblReceipt
        Me.lblReceipt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceipt.Location = New System.Drawing.Point(334, 360)
        Me.lblReceipt.Name = "lblReceipt"
        Me.lblReceipt.Size = New System.Drawing.Size(226, 23)
        Me.lblReceipt.TabIndex = 33
        'Label15
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(28, 360)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(226, 23)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Transfer RECEIPT  :"
        'txtTfPR
        Me.txtTfPR.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfPR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfPR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfPR.ForeColor = System.Drawing.Color.Navy
        Me.txtTfPR.Location = New System.Drawing.Point(258, 273)
        Me.txtTfPR.Name = "txtTfPR"
        Me.txtTfPR.ReadOnly = True
        Me.txtTfPR.Size = New System.Drawing.Size(70, 22)
        Me.txtTfPR.TabIndex = 9
        Me.txtTfPR.Text = "YES"
        'txtTfPurchase
        Me.txtTfPurchase.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfPurchase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfPurchase.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfPurchase.ForeColor = System.Drawing.Color.Navy
        Me.txtTfPurchase.Location = New System.Drawing.Point(258, 217)
        Me.txtTfPurchase.Name = "txtTfPurchase"
        Me.txtTfPurchase.ReadOnly = True
        Me.txtTfPurchase.Size = New System.Drawing.Size(70, 22)
        Me.txtTfPurchase.TabIndex = 7
        Me.txtTfPurchase.Text = "YES"
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(28, 273)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(226, 23)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Transfer P/R      :"
        'Label37
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(28, 217)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(226, 23)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Transfer PURCHASE :"
        'lblDebit
        Me.lblDebit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebit.Location = New System.Drawing.Point(334, 472)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.Size = New System.Drawing.Size(226, 23)
        Me.lblDebit.TabIndex = 30
        'lblJournal
        Me.lblJournal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJournal.Location = New System.Drawing.Point(334, 416)
        Me.lblJournal.Name = "lblJournal"
        Me.lblJournal.Size = New System.Drawing.Size(226, 23)
        Me.lblJournal.TabIndex = 30
        'txtTfDrNote
        Me.txtTfDrNote.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfDrNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfDrNote.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfDrNote.ForeColor = System.Drawing.Color.Navy
        Me.txtTfDrNote.Location = New System.Drawing.Point(258, 472)
        Me.txtTfDrNote.Name = "txtTfDrNote"
        Me.txtTfDrNote.ReadOnly = True
        Me.txtTfDrNote.Size = New System.Drawing.Size(70, 22)
        Me.txtTfDrNote.TabIndex = 16
        Me.txtTfDrNote.Text = "YES"
        'txtTfJournal
        Me.txtTfJournal.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfJournal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfJournal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfJournal.ForeColor = System.Drawing.Color.Navy
        Me.txtTfJournal.Location = New System.Drawing.Point(258, 416)
        Me.txtTfJournal.Name = "txtTfJournal"
        Me.txtTfJournal.ReadOnly = True
        Me.txtTfJournal.Size = New System.Drawing.Size(70, 22)
        Me.txtTfJournal.TabIndex = 14
        Me.txtTfJournal.Text = "YES"
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(28, 472)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(226, 23)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Transfer DR. NOTE :"
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 416)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(226, 23)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Transfer JOURNAL  :"
        'lblCredit
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredit.Location = New System.Drawing.Point(334, 444)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(226, 23)
        Me.lblCredit.TabIndex = 30
        'lblPayment
        Me.lblPayment.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayment.Location = New System.Drawing.Point(334, 388)
        Me.lblPayment.Name = "lblPayment"
        Me.lblPayment.Size = New System.Drawing.Size(226, 23)
        Me.lblPayment.TabIndex = 30
        'txtTfCrNote
        Me.txtTfCrNote.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfCrNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfCrNote.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfCrNote.ForeColor = System.Drawing.Color.Navy
        Me.txtTfCrNote.Location = New System.Drawing.Point(258, 444)
        Me.txtTfCrNote.Name = "txtTfCrNote"
        Me.txtTfCrNote.ReadOnly = True
        Me.txtTfCrNote.Size = New System.Drawing.Size(70, 22)
        Me.txtTfCrNote.TabIndex = 15
        Me.txtTfCrNote.Text = "YES"
        'lblPR
        Me.lblPR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPR.Location = New System.Drawing.Point(334, 273)
        Me.lblPR.Name = "lblPR"
        Me.lblPR.Size = New System.Drawing.Size(226, 23)
        Me.lblPR.TabIndex = 22
        'lblSR
        Me.lblSR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSR.Location = New System.Drawing.Point(334, 245)
        Me.lblSR.Name = "lblSR"
        Me.lblSR.Size = New System.Drawing.Size(226, 23)
        Me.lblSR.TabIndex = 22
        'txtTfPayment
        Me.txtTfPayment.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfPayment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfPayment.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfPayment.ForeColor = System.Drawing.Color.Navy
        Me.txtTfPayment.Location = New System.Drawing.Point(258, 388)
        Me.txtTfPayment.Name = "txtTfPayment"
        Me.txtTfPayment.ReadOnly = True
        Me.txtTfPayment.Size = New System.Drawing.Size(70, 22)
        Me.txtTfPayment.TabIndex = 13
        Me.txtTfPayment.Text = "YES"
        'lblSale
        Me.lblSale.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSale.Location = New System.Drawing.Point(334, 189)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(226, 23)
        Me.lblSale.TabIndex = 22
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(28, 444)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(226, 23)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Transfer CR. NOTE :"
        'Label10
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(28, 245)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(226, 23)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Transfer S/R      :"
        'Label49
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(28, 388)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(226, 23)
        Me.Label49.TabIndex = 30
        Me.Label49.Text = "Transfer PAYMENT  :"
        'txtTfSR
        Me.txtTfSR.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfSR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfSR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfSR.ForeColor = System.Drawing.Color.Navy
        Me.txtTfSR.Location = New System.Drawing.Point(258, 245)
        Me.txtTfSR.Name = "txtTfSR"
        Me.txtTfSR.ReadOnly = True
        Me.txtTfSR.Size = New System.Drawing.Size(70, 22)
        Me.txtTfSR.TabIndex = 8
        Me.txtTfSR.Text = "YES"
        'Label19
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(28, 189)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(226, 23)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Transfer SALES    :"
        'txtTfSales
        Me.txtTfSales.BackColor = System.Drawing.Color.LightCyan
        Me.txtTfSales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTfSales.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTfSales.ForeColor = System.Drawing.Color.Navy
        Me.txtTfSales.Location = New System.Drawing.Point(258, 189)
        Me.txtTfSales.Name = "txtTfSales"
        Me.txtTfSales.ReadOnly = True
        Me.txtTfSales.Size = New System.Drawing.Size(70, 22)
        Me.txtTfSales.TabIndex = 6
        Me.txtTfSales.Text = "YES"
        'txtOpening
        Me.txtOpening.BackColor = System.Drawing.Color.LightCyan
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpening.ForeColor = System.Drawing.Color.Navy
        Me.txtOpening.Location = New System.Drawing.Point(258, 155)
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.ReadOnly = True
        Me.txtOpening.Size = New System.Drawing.Size(136, 22)
        Me.txtOpening.TabIndex = 5
        Me.txtOpening.Text = "NO"
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "With Opening Bala.:"
        'Label11
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(28, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(226, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Received Entries  :"
        'txtReceived
        Me.txtReceived.BackColor = System.Drawing.Color.LightCyan
        Me.txtReceived.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReceived.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceived.ForeColor = System.Drawing.Color.Navy
        Me.txtReceived.Location = New System.Drawing.Point(258, 125)
        Me.txtReceived.Name = "txtReceived"
        Me.txtReceived.ReadOnly = True
        Me.txtReceived.Size = New System.Drawing.Size(136, 22)
        Me.txtReceived.TabIndex = 4
        Me.txtReceived.Text = "YES"
        'txtDateTo
        Me.txtDateTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(444, 33)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
        'Label13
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(382, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "To :"
        'txtDateFrom
        Me.txtDateFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(257, 33)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 0
        'Label14
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(28, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(226, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Data Export From  :"
        'btnCancelReort
        Me.btnCancelReort.BackColor = System.Drawing.Color.White
        Me.btnCancelReort.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelReort.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelReort.Location = New System.Drawing.Point(328, 508)
        Me.btnCancelReort.Name = "btnCancelReort"
        Me.btnCancelReort.Size = New System.Drawing.Size(93, 33)
        Me.btnCancelReort.TabIndex = 18
        Me.btnCancelReort.Text = "&Cancel"
        Me.btnCancelReort.UseVisualStyleBackColor = False
        'btnExport
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(157, 508)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(93, 33)
        Me.btnExport.TabIndex = 17
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        'txtReportFor
        Me.txtReportFor.BackColor = System.Drawing.Color.LightCyan
        Me.txtReportFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportFor.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportFor.ForeColor = System.Drawing.Color.Navy
        Me.txtReportFor.Location = New System.Drawing.Point(258, 100)
        Me.txtReportFor.Name = "txtReportFor"
        Me.txtReportFor.ReadOnly = True
        Me.txtReportFor.Size = New System.Drawing.Size(301, 22)
        Me.txtReportFor.TabIndex = 4
        Me.txtReportFor.Text = "WITH ACCOUNTS"
        'lblTitle
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1136, 32)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Controls"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'panelImport
        Me.panelImport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panelImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImport.Controls.Add(Me.txtDupDateWise)
        Me.panelImport.Controls.Add(Me.txtDuplicate)
        Me.panelImport.Controls.Add(Me.Label9)
        Me.panelImport.Controls.Add(Me.Label5)
        Me.panelImport.Controls.Add(Me.Label6)
        Me.panelImport.Controls.Add(Me.txtImportOpening)
        Me.panelImport.Controls.Add(Me.Button2)
        Me.panelImport.Controls.Add(Me.btnImport)
        Me.panelImport.Location = New System.Drawing.Point(586, 35)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(538, 162)
        Me.panelImport.TabIndex = 6
        'txtDupDateWise
        Me.txtDupDateWise.BackColor = System.Drawing.Color.LightCyan
        Me.txtDupDateWise.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDupDateWise.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDupDateWise.ForeColor = System.Drawing.Color.Navy
        Me.txtDupDateWise.Location = New System.Drawing.Point(285, 73)
        Me.txtDupDateWise.Name = "txtDupDateWise"
        Me.txtDupDateWise.ReadOnly = True
        Me.txtDupDateWise.Size = New System.Drawing.Size(113, 22)
        Me.txtDupDateWise.TabIndex = 2
        Me.txtDupDateWise.Text = "NO"
        'txtDuplicate
        Me.txtDuplicate.BackColor = System.Drawing.Color.LightCyan
        Me.txtDuplicate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDuplicate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuplicate.ForeColor = System.Drawing.Color.Navy
        Me.txtDuplicate.Location = New System.Drawing.Point(285, 42)
        Me.txtDuplicate.Name = "txtDuplicate"
        Me.txtDuplicate.ReadOnly = True
        Me.txtDuplicate.Size = New System.Drawing.Size(113, 22)
        Me.txtDuplicate.TabIndex = 1
        Me.txtDuplicate.Text = "NO"
        'Label9
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(55, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(226, 23)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Duplicate DateWise:"
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(55, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(226, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Duplicate Allowed :"
        'Label6
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(55, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 23)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Import Opening    :"
        'txtImportOpening
        Me.txtImportOpening.BackColor = System.Drawing.Color.LightCyan
        Me.txtImportOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImportOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportOpening.ForeColor = System.Drawing.Color.Navy
        Me.txtImportOpening.Location = New System.Drawing.Point(285, 11)
        Me.txtImportOpening.Name = "txtImportOpening"
        Me.txtImportOpening.ReadOnly = True
        Me.txtImportOpening.Size = New System.Drawing.Size(113, 22)
        Me.txtImportOpening.TabIndex = 0
        Me.txtImportOpening.Text = "NO"
        'Button2
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Location = New System.Drawing.Point(321, 112)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 33)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "&Cancel"
        Me.Button2.UseVisualStyleBackColor = False
        'btnImport
        Me.btnImport.BackColor = System.Drawing.Color.White
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Blue
        Me.btnImport.Location = New System.Drawing.Point(150, 112)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(93, 33)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        'Label12
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 301)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(226, 23)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Transfer O/I      :"
        'TxtTfOI
        Me.TxtTfOI.BackColor = System.Drawing.Color.LightCyan
        Me.TxtTfOI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTfOI.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTfOI.ForeColor = System.Drawing.Color.Navy
        Me.TxtTfOI.Location = New System.Drawing.Point(258, 301)
        Me.TxtTfOI.Name = "TxtTfOI"
        Me.TxtTfOI.ReadOnly = True
        Me.TxtTfOI.Size = New System.Drawing.Size(70, 22)
        Me.TxtTfOI.TabIndex = 10
        Me.TxtTfOI.Text = "NO"
        'Label17
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(28, 329)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(226, 23)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Transfer O/R      :"
        'TxtTfOR
        Me.TxtTfOR.BackColor = System.Drawing.Color.LightCyan
        Me.TxtTfOR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTfOR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTfOR.ForeColor = System.Drawing.Color.Navy
        Me.TxtTfOR.Location = New System.Drawing.Point(258, 329)
        Me.TxtTfOR.Name = "TxtTfOR"
        Me.TxtTfOR.ReadOnly = True
        Me.TxtTfOR.Size = New System.Drawing.Size(70, 22)
        Me.TxtTfOR.TabIndex = 11
        Me.TxtTfOR.Text = "NO"
        'LblOI
        Me.LblOI.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOI.Location = New System.Drawing.Point(332, 301)
        Me.LblOI.Name = "LblOI"
        Me.LblOI.Size = New System.Drawing.Size(226, 23)
        Me.LblOI.TabIndex = 22
        'LblOR
        Me.LblOR.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOR.Location = New System.Drawing.Point(332, 329)
        Me.LblOR.Name = "LblOR"
        Me.LblOR.Size = New System.Drawing.Size(226, 23)
        Me.LblOR.TabIndex = 22
        'DataImportExportForm
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1136, 596)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelImport)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelExport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "DataImportExportForm"
        Me.panelExport.ResumeLayout(False)
        Me.panelExport.PerformLayout()
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
