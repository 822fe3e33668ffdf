<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class itemeditform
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

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents Image1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents lblSaveAsk As System.Windows.Forms.Label
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents panelDelete As System.Windows.Forms.Panel
    Friend WithEvents lblDeleteAsk As System.Windows.Forms.Label
    Friend WithEvents btnDeleteYes As System.Windows.Forms.Button
    Friend WithEvents btnDeleteNo As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents txtContinue As System.Windows.Forms.TextBox
    Friend WithEvents lblContinue As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txtPacking As System.Windows.Forms.TextBox
    Friend WithEvents lblPacking As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents txtUnit2 As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit2 As System.Windows.Forms.Label
    Friend WithEvents txtConversion As System.Windows.Forms.TextBox
    Friend WithEvents lblConversion As System.Windows.Forms.Label
    Friend WithEvents txtDecimal As System.Windows.Forms.TextBox
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Friend WithEvents txtSmsCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSmsCode As System.Windows.Forms.Label
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents txtCateg1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCateg1 As System.Windows.Forms.Label
    Friend WithEvents txtSalt As System.Windows.Forms.TextBox
    Friend WithEvents lblSalt As System.Windows.Forms.Label
    Friend WithEvents txtNarco As System.Windows.Forms.TextBox
    Friend WithEvents lblNarco As System.Windows.Forms.Label
    Friend WithEvents txtSchdH As System.Windows.Forms.TextBox
    Friend WithEvents lblSchdH As System.Windows.Forms.Label
    Friend WithEvents txtSchh1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSchh1 As System.Windows.Forms.Label
    Friend WithEvents txtSalVat As System.Windows.Forms.TextBox
    Friend WithEvents lblSalVat As System.Windows.Forms.Label
    Friend WithEvents txtPurVat As System.Windows.Forms.TextBox
    Friend WithEvents lblPurVat As System.Windows.Forms.Label
    Friend WithEvents txtSalTax As System.Windows.Forms.TextBox
    Friend WithEvents lblSalTax As System.Windows.Forms.Label
    Friend WithEvents txtPurTax As System.Windows.Forms.TextBox
    Friend WithEvents lblPurTax As System.Windows.Forms.Label
    Friend WithEvents txtSalInEx As System.Windows.Forms.TextBox
    Friend WithEvents lblSalInEx As System.Windows.Forms.Label
    Friend WithEvents txtPurInEx As System.Windows.Forms.TextBox
    Friend WithEvents lblPurInEx As System.Windows.Forms.Label
    Friend WithEvents TxtVatGST As System.Windows.Forms.TextBox
    Friend WithEvents lblVatGST As System.Windows.Forms.Label
    Friend WithEvents txtGstType As System.Windows.Forms.TextBox
    Friend WithEvents lblGstType As System.Windows.Forms.Label
    Friend WithEvents txtItemType As System.Windows.Forms.TextBox
    Friend WithEvents lblItemType As System.Windows.Forms.Label
    Friend WithEvents txtHSNSAC As System.Windows.Forms.TextBox
    Friend WithEvents lblHSNSAC As System.Windows.Forms.Label
    Friend WithEvents txtIGSt As System.Windows.Forms.TextBox
    Friend WithEvents lblIGSt As System.Windows.Forms.Label
    Friend WithEvents txtSgst As System.Windows.Forms.TextBox
    Friend WithEvents lblSgst As System.Windows.Forms.Label
    Friend WithEvents txtCgst As System.Windows.Forms.TextBox
    Friend WithEvents lblCgst As System.Windows.Forms.Label
    Friend WithEvents txtMRP As System.Windows.Forms.TextBox
    Friend WithEvents lblMRP As System.Windows.Forms.Label
    Friend WithEvents txtPRate As System.Windows.Forms.TextBox
    Friend WithEvents lblPRate As System.Windows.Forms.Label
    Friend WithEvents txtRateA As System.Windows.Forms.TextBox
    Friend WithEvents lblRateA As System.Windows.Forms.Label
    Friend WithEvents txtRateB As System.Windows.Forms.TextBox
    Friend WithEvents lblRateB As System.Windows.Forms.Label
    Friend WithEvents txtRateC As System.Windows.Forms.TextBox
    Friend WithEvents lblRateC As System.Windows.Forms.Label
    Friend WithEvents txtRateD As System.Windows.Forms.TextBox
    Friend WithEvents lblRateD As System.Windows.Forms.Label
    Friend WithEvents txtRateE As System.Windows.Forms.TextBox
    Friend WithEvents lblRateE As System.Windows.Forms.Label
    Friend WithEvents txtRateF As System.Windows.Forms.TextBox
    Friend WithEvents lblRateF As System.Windows.Forms.Label
    Friend WithEvents txtRateG As System.Windows.Forms.TextBox
    Friend WithEvents lblRateG As System.Windows.Forms.Label
    Friend WithEvents txtRateH As System.Windows.Forms.TextBox
    Friend WithEvents lblRateH As System.Windows.Forms.Label
    Friend WithEvents txtRateI As System.Windows.Forms.TextBox
    Friend WithEvents lblRateI As System.Windows.Forms.Label
    Friend WithEvents txtRemark1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents txtRemark2 As System.Windows.Forms.TextBox
    Friend WithEvents lblRemark2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.lblSaveAsk = New System.Windows.Forms.Label()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.panelDelete = New System.Windows.Forms.Panel()
        Me.lblDeleteAsk = New System.Windows.Forms.Label()
        Me.btnDeleteYes = New System.Windows.Forms.Button()
        Me.btnDeleteNo = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtContinue = New System.Windows.Forms.TextBox()
        Me.lblContinue = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.txtPacking = New System.Windows.Forms.TextBox()
        Me.lblPacking = New System.Windows.Forms.Label()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.txtUnit2 = New System.Windows.Forms.TextBox()
        Me.lblUnit2 = New System.Windows.Forms.Label()
        Me.txtConversion = New System.Windows.Forms.TextBox()
        Me.lblConversion = New System.Windows.Forms.Label()
        Me.txtDecimal = New System.Windows.Forms.TextBox()
        Me.lblDecimal = New System.Windows.Forms.Label()
        Me.txtSmsCode = New System.Windows.Forms.TextBox()
        Me.lblSmsCode = New System.Windows.Forms.Label()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.txtCateg1 = New System.Windows.Forms.TextBox()
        Me.lblCateg1 = New System.Windows.Forms.Label()
        Me.txtSalt = New System.Windows.Forms.TextBox()
        Me.lblSalt = New System.Windows.Forms.Label()
        Me.txtNarco = New System.Windows.Forms.TextBox()
        Me.lblNarco = New System.Windows.Forms.Label()
        Me.txtSchdH = New System.Windows.Forms.TextBox()
        Me.lblSchdH = New System.Windows.Forms.Label()
        Me.txtSchh1 = New System.Windows.Forms.TextBox()
        Me.lblSchh1 = New System.Windows.Forms.Label()
        Me.txtSalVat = New System.Windows.Forms.TextBox()
        Me.lblSalVat = New System.Windows.Forms.Label()
        Me.txtPurVat = New System.Windows.Forms.TextBox()
        Me.lblPurVat = New System.Windows.Forms.Label()
        Me.txtSalTax = New System.Windows.Forms.TextBox()
        Me.lblSalTax = New System.Windows.Forms.Label()
        Me.txtPurTax = New System.Windows.Forms.TextBox()
        Me.lblPurTax = New System.Windows.Forms.Label()
        Me.txtSalInEx = New System.Windows.Forms.TextBox()
        Me.lblSalInEx = New System.Windows.Forms.Label()
        Me.txtPurInEx = New System.Windows.Forms.TextBox()
        Me.lblPurInEx = New System.Windows.Forms.Label()
        Me.TxtVatGST = New System.Windows.Forms.TextBox()
        Me.lblVatGST = New System.Windows.Forms.Label()
        Me.txtGstType = New System.Windows.Forms.TextBox()
        Me.lblGstType = New System.Windows.Forms.Label()
        Me.txtItemType = New System.Windows.Forms.TextBox()
        Me.lblItemType = New System.Windows.Forms.Label()
        Me.txtHSNSAC = New System.Windows.Forms.TextBox()
        Me.lblHSNSAC = New System.Windows.Forms.Label()
        Me.txtIGSt = New System.Windows.Forms.TextBox()
        Me.lblIGSt = New System.Windows.Forms.Label()
        Me.txtSgst = New System.Windows.Forms.TextBox()
        Me.lblSgst = New System.Windows.Forms.Label()
        Me.txtCgst = New System.Windows.Forms.TextBox()
        Me.lblCgst = New System.Windows.Forms.Label()
        Me.txtMRP = New System.Windows.Forms.TextBox()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.txtPRate = New System.Windows.Forms.TextBox()
        Me.lblPRate = New System.Windows.Forms.Label()
        Me.txtRateA = New System.Windows.Forms.TextBox()
        Me.lblRateA = New System.Windows.Forms.Label()
        Me.txtRateB = New System.Windows.Forms.TextBox()
        Me.lblRateB = New System.Windows.Forms.Label()
        Me.txtRateC = New System.Windows.Forms.TextBox()
        Me.lblRateC = New System.Windows.Forms.Label()
        Me.txtRateD = New System.Windows.Forms.TextBox()
        Me.lblRateD = New System.Windows.Forms.Label()
        Me.txtRateE = New System.Windows.Forms.TextBox()
        Me.lblRateE = New System.Windows.Forms.Label()
        Me.txtRateF = New System.Windows.Forms.TextBox()
        Me.lblRateF = New System.Windows.Forms.Label()
        Me.txtRateG = New System.Windows.Forms.TextBox()
        Me.lblRateG = New System.Windows.Forms.Label()
        Me.txtRateH = New System.Windows.Forms.TextBox()
        Me.lblRateH = New System.Windows.Forms.Label()
        Me.txtRateI = New System.Windows.Forms.TextBox()
        Me.lblRateI = New System.Windows.Forms.Label()
        Me.txtRemark1 = New System.Windows.Forms.TextBox()
        Me.lblRemark1 = New System.Windows.Forms.Label()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.lblRemark2 = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelDelete.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(860, 28)
        Me.lblTitle.Text = "ITEM"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelMain
        '
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Controls.Add(Me.lblContinue)
        Me.panelMain.Controls.Add(Me.txtContinue)
        Me.panelMain.Controls.Add(Me.lblCode)
        Me.panelMain.Controls.Add(Me.txtCode)
        Me.panelMain.Controls.Add(Me.lblBarcode)
        Me.panelMain.Controls.Add(Me.txtBarcode)
        Me.panelMain.Controls.Add(Me.lblItemName)
        Me.panelMain.Controls.Add(Me.txtItemName)
        Me.panelMain.Controls.Add(Me.lblPacking)
        Me.panelMain.Controls.Add(Me.txtPacking)
        Me.panelMain.Controls.Add(Me.lblUnit)
        Me.panelMain.Controls.Add(Me.txtUnit)
        Me.panelMain.Controls.Add(Me.lblUnit2)
        Me.panelMain.Controls.Add(Me.txtUnit2)
        Me.panelMain.Controls.Add(Me.lblConversion)
        Me.panelMain.Controls.Add(Me.txtConversion)
        Me.panelMain.Controls.Add(Me.lblDecimal)
        Me.panelMain.Controls.Add(Me.txtDecimal)
        Me.panelMain.Controls.Add(Me.lblSmsCode)
        Me.panelMain.Controls.Add(Me.txtSmsCode)
        Me.panelMain.Controls.Add(Me.lblMin)
        Me.panelMain.Controls.Add(Me.txtMin)
        Me.panelMain.Controls.Add(Me.lblGroup)
        Me.panelMain.Controls.Add(Me.txtGroup)
        Me.panelMain.Controls.Add(Me.lblCateg1)
        Me.panelMain.Controls.Add(Me.txtCateg1)
        Me.panelMain.Controls.Add(Me.lblSalt)
        Me.panelMain.Controls.Add(Me.txtSalt)
        Me.panelMain.Controls.Add(Me.lblNarco)
        Me.panelMain.Controls.Add(Me.txtNarco)
        Me.panelMain.Controls.Add(Me.lblSchdH)
        Me.panelMain.Controls.Add(Me.txtSchdH)
        Me.panelMain.Controls.Add(Me.lblSchh1)
        Me.panelMain.Controls.Add(Me.txtSchh1)
        Me.panelMain.Controls.Add(Me.lblSalVat)
        Me.panelMain.Controls.Add(Me.txtSalVat)
        Me.panelMain.Controls.Add(Me.lblPurVat)
        Me.panelMain.Controls.Add(Me.txtPurVat)
        Me.panelMain.Controls.Add(Me.lblSalTax)
        Me.panelMain.Controls.Add(Me.txtSalTax)
        Me.panelMain.Controls.Add(Me.lblPurTax)
        Me.panelMain.Controls.Add(Me.txtPurTax)
        Me.panelMain.Controls.Add(Me.lblSalInEx)
        Me.panelMain.Controls.Add(Me.txtSalInEx)
        Me.panelMain.Controls.Add(Me.lblPurInEx)
        Me.panelMain.Controls.Add(Me.txtPurInEx)
        Me.panelMain.Controls.Add(Me.lblVatGST)
        Me.panelMain.Controls.Add(Me.TxtVatGST)
        Me.panelMain.Controls.Add(Me.lblGstType)
        Me.panelMain.Controls.Add(Me.txtGstType)
        Me.panelMain.Controls.Add(Me.lblItemType)
        Me.panelMain.Controls.Add(Me.txtItemType)
        Me.panelMain.Controls.Add(Me.lblHSNSAC)
        Me.panelMain.Controls.Add(Me.txtHSNSAC)
        Me.panelMain.Controls.Add(Me.lblIGSt)
        Me.panelMain.Controls.Add(Me.txtIGSt)
        Me.panelMain.Controls.Add(Me.lblSgst)
        Me.panelMain.Controls.Add(Me.txtSgst)
        Me.panelMain.Controls.Add(Me.lblCgst)
        Me.panelMain.Controls.Add(Me.txtCgst)
        Me.panelMain.Controls.Add(Me.lblMRP)
        Me.panelMain.Controls.Add(Me.txtMRP)
        Me.panelMain.Controls.Add(Me.lblPRate)
        Me.panelMain.Controls.Add(Me.txtPRate)
        Me.panelMain.Controls.Add(Me.lblRateA)
        Me.panelMain.Controls.Add(Me.txtRateA)
        Me.panelMain.Controls.Add(Me.lblRateB)
        Me.panelMain.Controls.Add(Me.txtRateB)
        Me.panelMain.Controls.Add(Me.lblRateC)
        Me.panelMain.Controls.Add(Me.txtRateC)
        Me.panelMain.Controls.Add(Me.lblRateD)
        Me.panelMain.Controls.Add(Me.txtRateD)
        Me.panelMain.Controls.Add(Me.lblRateE)
        Me.panelMain.Controls.Add(Me.txtRateE)
        Me.panelMain.Controls.Add(Me.lblRateF)
        Me.panelMain.Controls.Add(Me.txtRateF)
        Me.panelMain.Controls.Add(Me.lblRateG)
        Me.panelMain.Controls.Add(Me.txtRateG)
        Me.panelMain.Controls.Add(Me.lblRateH)
        Me.panelMain.Controls.Add(Me.txtRateH)
        Me.panelMain.Controls.Add(Me.lblRateI)
        Me.panelMain.Controls.Add(Me.txtRateI)
        Me.panelMain.Controls.Add(Me.lblRemark1)
        Me.panelMain.Controls.Add(Me.txtRemark1)
        Me.panelMain.Controls.Add(Me.lblRemark2)
        Me.panelMain.Controls.Add(Me.txtRemark2)
        Me.lblContinue.AutoSize = True
        Me.lblContinue.Name = "lblContinue"
        Me.lblContinue.Text = "Status"
        Me.txtContinue.Name = "txtContinue"
        Me.txtContinue.Size = New System.Drawing.Size(180, 20)
        Me.txtContinue.TabIndex = 0
        Me.lblCode.AutoSize = True
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Text = "Code name"
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(180, 20)
        Me.txtCode.TabIndex = 1
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Text = "Barcode"
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(180, 20)
        Me.txtBarcode.TabIndex = 2
        Me.lblItemName.AutoSize = True
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Text = "Item name"
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(180, 20)
        Me.txtItemName.TabIndex = 3
        Me.lblPacking.AutoSize = True
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.Text = "Packing"
        Me.txtPacking.Name = "txtPacking"
        Me.txtPacking.Size = New System.Drawing.Size(180, 20)
        Me.txtPacking.TabIndex = 4
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Text = "Unit"
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(180, 20)
        Me.txtUnit.TabIndex = 5
        Me.lblUnit2.AutoSize = True
        Me.lblUnit2.Name = "lblUnit2"
        Me.lblUnit2.Text = "Unit 2"
        Me.txtUnit2.Name = "txtUnit2"
        Me.txtUnit2.Size = New System.Drawing.Size(180, 20)
        Me.txtUnit2.TabIndex = 6
        Me.lblConversion.AutoSize = True
        Me.lblConversion.Name = "lblConversion"
        Me.lblConversion.Text = "Conversion"
        Me.txtConversion.Name = "txtConversion"
        Me.txtConversion.Size = New System.Drawing.Size(180, 20)
        Me.txtConversion.TabIndex = 7
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Text = "Decimal"
        Me.txtDecimal.Name = "txtDecimal"
        Me.txtDecimal.Size = New System.Drawing.Size(180, 20)
        Me.txtDecimal.TabIndex = 8
        Me.lblSmsCode.AutoSize = True
        Me.lblSmsCode.Name = "lblSmsCode"
        Me.lblSmsCode.Text = "SMS code"
        Me.txtSmsCode.Name = "txtSmsCode"
        Me.txtSmsCode.Size = New System.Drawing.Size(180, 20)
        Me.txtSmsCode.TabIndex = 9
        Me.lblMin.AutoSize = True
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Text = "Minimum"
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(180, 20)
        Me.txtMin.TabIndex = 10
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Text = "Group"
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(180, 20)
        Me.txtGroup.TabIndex = 11
        Me.lblCateg1.AutoSize = True
        Me.lblCateg1.Name = "lblCateg1"
        Me.lblCateg1.Text = "Category"
        Me.txtCateg1.Name = "txtCateg1"
        Me.txtCateg1.Size = New System.Drawing.Size(180, 20)
        Me.txtCateg1.TabIndex = 12
        Me.lblSalt.AutoSize = True
        Me.lblSalt.Name = "lblSalt"
        Me.lblSalt.Text = "Salt"
        Me.txtSalt.Name = "txtSalt"
        Me.txtSalt.Size = New System.Drawing.Size(180, 20)
        Me.txtSalt.TabIndex = 13
        Me.lblNarco.AutoSize = True
        Me.lblNarco.Name = "lblNarco"
        Me.lblNarco.Text = "Narcotic"
        Me.txtNarco.Name = "txtNarco"
        Me.txtNarco.Size = New System.Drawing.Size(180, 20)
        Me.txtNarco.TabIndex = 14
        Me.lblSchdH.AutoSize = True
        Me.lblSchdH.Name = "lblSchdH"
        Me.lblSchdH.Text = "Schedule H"
        Me.txtSchdH.Name = "txtSchdH"
        Me.txtSchdH.Size = New System.Drawing.Size(180, 20)
        Me.txtSchdH.TabIndex = 15
        Me.lblSchh1.AutoSize = True
        Me.lblSchh1.Name = "lblSchh1"
        Me.lblSchh1.Text = "Schedule H1"
        Me.txtSchh1.Name = "txtSchh1"
        Me.txtSchh1.Size = New System.Drawing.Size(180, 20)
        Me.txtSchh1.TabIndex = 16
        Me.lblSalVat.AutoSize = True
        Me.lblSalVat.Name = "lblSalVat"
        Me.lblSalVat.Text = "Sale VAT %"
        Me.txtSalVat.Name = "txtSalVat"
        Me.txtSalVat.Size = New System.Drawing.Size(180, 20)
        Me.txtSalVat.TabIndex = 17
        Me.lblPurVat.AutoSize = True
        Me.lblPurVat.Name = "lblPurVat"
        Me.lblPurVat.Text = "Purchase VAT %"
        Me.txtPurVat.Name = "txtPurVat"
        Me.txtPurVat.Size = New System.Drawing.Size(180, 20)
        Me.txtPurVat.TabIndex = 18
        Me.lblSalTax.AutoSize = True
        Me.lblSalTax.Name = "lblSalTax"
        Me.lblSalTax.Text = "Sale tax type"
        Me.txtSalTax.Name = "txtSalTax"
        Me.txtSalTax.Size = New System.Drawing.Size(180, 20)
        Me.txtSalTax.TabIndex = 19
        Me.lblPurTax.AutoSize = True
        Me.lblPurTax.Name = "lblPurTax"
        Me.lblPurTax.Text = "Purchase tax type"
        Me.txtPurTax.Name = "txtPurTax"
        Me.txtPurTax.Size = New System.Drawing.Size(180, 20)
        Me.txtPurTax.TabIndex = 20
        Me.lblSalInEx.AutoSize = True
        Me.lblSalInEx.Name = "lblSalInEx"
        Me.lblSalInEx.Text = "Sale incl/excl"
        Me.txtSalInEx.Name = "txtSalInEx"
        Me.txtSalInEx.Size = New System.Drawing.Size(180, 20)
        Me.txtSalInEx.TabIndex = 21
        Me.lblPurInEx.AutoSize = True
        Me.lblPurInEx.Name = "lblPurInEx"
        Me.lblPurInEx.Text = "Purchase incl/excl"
        Me.txtPurInEx.Name = "txtPurInEx"
        Me.txtPurInEx.Size = New System.Drawing.Size(180, 20)
        Me.txtPurInEx.TabIndex = 22
        Me.lblVatGST.AutoSize = True
        Me.lblVatGST.Name = "lblVatGST"
        Me.lblVatGST.Text = "VAT / GST"
        Me.TxtVatGST.Name = "TxtVatGST"
        Me.TxtVatGST.Size = New System.Drawing.Size(180, 20)
        Me.TxtVatGST.TabIndex = 23
        Me.lblGstType.AutoSize = True
        Me.lblGstType.Name = "lblGstType"
        Me.lblGstType.Text = "GST type"
        Me.txtGstType.Name = "txtGstType"
        Me.txtGstType.Size = New System.Drawing.Size(180, 20)
        Me.txtGstType.TabIndex = 24
        Me.lblItemType.AutoSize = True
        Me.lblItemType.Name = "lblItemType"
        Me.lblItemType.Text = "Item type"
        Me.txtItemType.Name = "txtItemType"
        Me.txtItemType.Size = New System.Drawing.Size(180, 20)
        Me.txtItemType.TabIndex = 25
        Me.lblHSNSAC.AutoSize = True
        Me.lblHSNSAC.Name = "lblHSNSAC"
        Me.lblHSNSAC.Text = "HSN / SAC"
        Me.txtHSNSAC.Name = "txtHSNSAC"
        Me.txtHSNSAC.Size = New System.Drawing.Size(180, 20)
        Me.txtHSNSAC.TabIndex = 26
        Me.lblIGSt.AutoSize = True
        Me.lblIGSt.Name = "lblIGSt"
        Me.lblIGSt.Text = "IGST %"
        Me.txtIGSt.Name = "txtIGSt"
        Me.txtIGSt.Size = New System.Drawing.Size(180, 20)
        Me.txtIGSt.TabIndex = 27
        Me.lblSgst.AutoSize = True
        Me.lblSgst.Name = "lblSgst"
        Me.lblSgst.Text = "SGST %"
        Me.txtSgst.Name = "txtSgst"
        Me.txtSgst.Size = New System.Drawing.Size(180, 20)
        Me.txtSgst.TabIndex = 28
        Me.lblCgst.AutoSize = True
        Me.lblCgst.Name = "lblCgst"
        Me.lblCgst.Text = "CGST %"
        Me.txtCgst.Name = "txtCgst"
        Me.txtCgst.Size = New System.Drawing.Size(180, 20)
        Me.txtCgst.TabIndex = 29
        Me.lblMRP.AutoSize = True
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.Text = "MRP"
        Me.txtMRP.Name = "txtMRP"
        Me.txtMRP.Size = New System.Drawing.Size(180, 20)
        Me.txtMRP.TabIndex = 30
        Me.lblPRate.AutoSize = True
        Me.lblPRate.Name = "lblPRate"
        Me.lblPRate.Text = "Purchase rate"
        Me.txtPRate.Name = "txtPRate"
        Me.txtPRate.Size = New System.Drawing.Size(180, 20)
        Me.txtPRate.TabIndex = 31
        Me.lblRateA.AutoSize = True
        Me.lblRateA.Name = "lblRateA"
        Me.lblRateA.Text = "Rate A"
        Me.txtRateA.Name = "txtRateA"
        Me.txtRateA.Size = New System.Drawing.Size(180, 20)
        Me.txtRateA.TabIndex = 32
        Me.lblRateB.AutoSize = True
        Me.lblRateB.Name = "lblRateB"
        Me.lblRateB.Text = "Rate B"
        Me.txtRateB.Name = "txtRateB"
        Me.txtRateB.Size = New System.Drawing.Size(180, 20)
        Me.txtRateB.TabIndex = 33
        Me.lblRateC.AutoSize = True
        Me.lblRateC.Name = "lblRateC"
        Me.lblRateC.Text = "Rate C"
        Me.txtRateC.Name = "txtRateC"
        Me.txtRateC.Size = New System.Drawing.Size(180, 20)
        Me.txtRateC.TabIndex = 34
        Me.lblRateD.AutoSize = True
        Me.lblRateD.Name = "lblRateD"
        Me.lblRateD.Text = "Rate D"
        Me.txtRateD.Name = "txtRateD"
        Me.txtRateD.Size = New System.Drawing.Size(180, 20)
        Me.txtRateD.TabIndex = 35
        Me.lblRateE.AutoSize = True
        Me.lblRateE.Name = "lblRateE"
        Me.lblRateE.Text = "Rate E"
        Me.txtRateE.Name = "txtRateE"
        Me.txtRateE.Size = New System.Drawing.Size(180, 20)
        Me.txtRateE.TabIndex = 36
        Me.lblRateF.AutoSize = True
        Me.lblRateF.Name = "lblRateF"
        Me.lblRateF.Text = "Rate F"
        Me.txtRateF.Name = "txtRateF"
        Me.txtRateF.Size = New System.Drawing.Size(180, 20)
        Me.txtRateF.TabIndex = 37
        Me.lblRateG.AutoSize = True
        Me.lblRateG.Name = "lblRateG"
        Me.lblRateG.Text = "Rate G"
        Me.txtRateG.Name = "txtRateG"
        Me.txtRateG.Size = New System.Drawing.Size(180, 20)
        Me.txtRateG.TabIndex = 38
        Me.lblRateH.AutoSize = True
        Me.lblRateH.Name = "lblRateH"
        Me.lblRateH.Text = "Rate H"
        Me.txtRateH.Name = "txtRateH"
        Me.txtRateH.Size = New System.Drawing.Size(180, 20)
        Me.txtRateH.TabIndex = 39
        Me.lblRateI.AutoSize = True
        Me.lblRateI.Name = "lblRateI"
        Me.lblRateI.Text = "Rate I"
        Me.txtRateI.Name = "txtRateI"
        Me.txtRateI.Size = New System.Drawing.Size(180, 20)
        Me.txtRateI.TabIndex = 40
        Me.lblRemark1.AutoSize = True
        Me.lblRemark1.Name = "lblRemark1"
        Me.lblRemark1.Text = "Remark 1"
        Me.txtRemark1.Name = "txtRemark1"
        Me.txtRemark1.Size = New System.Drawing.Size(180, 20)
        Me.txtRemark1.TabIndex = 41
        Me.lblRemark2.AutoSize = True
        Me.lblRemark2.Name = "lblRemark2"
        Me.lblRemark2.Text = "Remark 2"
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(180, 20)
        Me.txtRemark2.TabIndex = 42
        Me.panelMain.Controls.Add(Me.Image1)
        '
        'Image1
        '
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(150, 150)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'panelSave
        '
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.lblSaveAsk)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Location = New System.Drawing.Point(300, 200)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(260, 110)
        Me.panelSave.Visible = False
        Me.lblSaveAsk.Location = New System.Drawing.Point(10, 10)
        Me.lblSaveAsk.Name = "lblSaveAsk"
        Me.lblSaveAsk.Size = New System.Drawing.Size(240, 30)
        Me.lblSaveAsk.Text = "Save this item?"
        Me.lblSaveAsk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveYes.Location = New System.Drawing.Point(30, 54)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveYes.Text = "Yes"
        Me.btnSaveNo.Location = New System.Drawing.Point(135, 54)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveNo.Text = "No"
        '
        'panelDelete
        '
        Me.panelDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDelete.Controls.Add(Me.lblDeleteAsk)
        Me.panelDelete.Controls.Add(Me.btnDeleteYes)
        Me.panelDelete.Controls.Add(Me.btnDeleteNo)
        Me.panelDelete.Location = New System.Drawing.Point(300, 200)
        Me.panelDelete.Name = "panelDelete"
        Me.panelDelete.Size = New System.Drawing.Size(260, 110)
        Me.panelDelete.Visible = False
        Me.lblDeleteAsk.Location = New System.Drawing.Point(10, 10)
        Me.lblDeleteAsk.Name = "lblDeleteAsk"
        Me.lblDeleteAsk.Size = New System.Drawing.Size(240, 30)
        Me.lblDeleteAsk.Text = "Delete this item?"
        Me.lblDeleteAsk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDeleteYes.Location = New System.Drawing.Point(30, 54)
        Me.btnDeleteYes.Name = "btnDeleteYes"
        Me.btnDeleteYes.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteYes.Text = "Yes"
        Me.btnDeleteNo.Location = New System.Drawing.Point(135, 54)
        Me.btnDeleteNo.Name = "btnDeleteNo"
        Me.btnDeleteNo.Size = New System.Drawing.Size(89, 38)
        Me.btnDeleteNo.Text = "No"
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Visible = False
        '
        'itemeditform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 560)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelDelete)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "itemeditform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelSave.ResumeLayout(False)
        Me.panelDelete.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
