<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewPosMachine
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.TxtSerial = New WelsaVel.WavesTextBox()
        Me.TxtStoreId = New WelsaVel.WavesTextBox()
        Me.TxtClientID = New WelsaVel.WavesTextBox()
        Me.TxtMerchantPOS = New WelsaVel.WavesTextBox()
        Me.TxtToken = New WelsaVel.WavesTextBox()
        Me.TxtMerchantID = New WelsaVel.WavesTextBox()
        Me.TxtIMEI = New WelsaVel.WavesTextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnSave = New WelsaVel.WavesButton()
        Me.BtnCancel = New WelsaVel.WavesButton()
        Me.WavesPanel1 = New WelsaVel.WavesPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SwitchBank = New WelsaVel.WavesToggleButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.WavesPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtSerial, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtStoreId, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtClientID, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMerchantPOS, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtToken, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMerchantID, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtIMEI, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(566, 439)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 335)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(226, 41)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Unique Store Machine ID (IMEI) :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(0, 212)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(226, 41)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Merchat Store POS Code :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(0, 171)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label8.Size = New System.Drawing.Size(226, 41)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Client ID :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(0, 253)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label7.Size = New System.Drawing.Size(226, 41)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Security Token :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(0, 130)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(226, 41)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Store ID :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(0, 294)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(226, 41)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Merchant ID :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 89)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(226, 41)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Device Serial Number :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblTitle, 2)
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblTitle.Size = New System.Drawing.Size(566, 40)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "MACHINE DETAILS"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSerial
        '
        Me.TxtSerial.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSerial.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtSerial.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtSerial.BorderRadius = 8
        Me.TxtSerial.BorderSize = 1
        Me.TxtSerial.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSerial.ForeColor = System.Drawing.Color.Blue
        Me.TxtSerial.IsFocused = False
        Me.TxtSerial.Location = New System.Drawing.Point(230, 93)
        Me.TxtSerial.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSerial.MultiLine = False
        Me.TxtSerial.Name = "TxtSerial"
        Me.TxtSerial.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtSerial.PasswordChar = False
        Me.TxtSerial.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtSerial.PlaceHolderText = ""
        Me.TxtSerial.Size = New System.Drawing.Size(261, 37)
        Me.TxtSerial.TabIndex = 9
        Me.TxtSerial.Texts = ""
        Me.TxtSerial.UnderLinedStyle = False
        '
        'TxtStoreId
        '
        Me.TxtStoreId.BackColor = System.Drawing.SystemColors.Window
        Me.TxtStoreId.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtStoreId.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtStoreId.BorderRadius = 8
        Me.TxtStoreId.BorderSize = 1
        Me.TxtStoreId.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStoreId.ForeColor = System.Drawing.Color.Blue
        Me.TxtStoreId.IsFocused = False
        Me.TxtStoreId.Location = New System.Drawing.Point(230, 134)
        Me.TxtStoreId.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtStoreId.MultiLine = False
        Me.TxtStoreId.Name = "TxtStoreId"
        Me.TxtStoreId.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtStoreId.PasswordChar = False
        Me.TxtStoreId.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtStoreId.PlaceHolderText = ""
        Me.TxtStoreId.Size = New System.Drawing.Size(261, 37)
        Me.TxtStoreId.TabIndex = 10
        Me.TxtStoreId.Texts = ""
        Me.TxtStoreId.UnderLinedStyle = False
        '
        'TxtClientID
        '
        Me.TxtClientID.BackColor = System.Drawing.SystemColors.Window
        Me.TxtClientID.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtClientID.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtClientID.BorderRadius = 8
        Me.TxtClientID.BorderSize = 1
        Me.TxtClientID.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtClientID.ForeColor = System.Drawing.Color.Blue
        Me.TxtClientID.IsFocused = False
        Me.TxtClientID.Location = New System.Drawing.Point(230, 175)
        Me.TxtClientID.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtClientID.MultiLine = False
        Me.TxtClientID.Name = "TxtClientID"
        Me.TxtClientID.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtClientID.PasswordChar = False
        Me.TxtClientID.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtClientID.PlaceHolderText = ""
        Me.TxtClientID.Size = New System.Drawing.Size(261, 37)
        Me.TxtClientID.TabIndex = 11
        Me.TxtClientID.Texts = ""
        Me.TxtClientID.UnderLinedStyle = False
        '
        'TxtMerchantPOS
        '
        Me.TxtMerchantPOS.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMerchantPOS.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtMerchantPOS.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtMerchantPOS.BorderRadius = 8
        Me.TxtMerchantPOS.BorderSize = 1
        Me.TxtMerchantPOS.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMerchantPOS.ForeColor = System.Drawing.Color.Blue
        Me.TxtMerchantPOS.IsFocused = False
        Me.TxtMerchantPOS.Location = New System.Drawing.Point(230, 216)
        Me.TxtMerchantPOS.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMerchantPOS.MultiLine = False
        Me.TxtMerchantPOS.Name = "TxtMerchantPOS"
        Me.TxtMerchantPOS.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtMerchantPOS.PasswordChar = False
        Me.TxtMerchantPOS.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtMerchantPOS.PlaceHolderText = ""
        Me.TxtMerchantPOS.Size = New System.Drawing.Size(261, 37)
        Me.TxtMerchantPOS.TabIndex = 12
        Me.TxtMerchantPOS.Texts = ""
        Me.TxtMerchantPOS.UnderLinedStyle = False
        '
        'TxtToken
        '
        Me.TxtToken.BackColor = System.Drawing.SystemColors.Window
        Me.TxtToken.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtToken.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtToken.BorderRadius = 8
        Me.TxtToken.BorderSize = 1
        Me.TxtToken.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtToken.ForeColor = System.Drawing.Color.Blue
        Me.TxtToken.IsFocused = False
        Me.TxtToken.Location = New System.Drawing.Point(230, 257)
        Me.TxtToken.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtToken.MultiLine = False
        Me.TxtToken.Name = "TxtToken"
        Me.TxtToken.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtToken.PasswordChar = False
        Me.TxtToken.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtToken.PlaceHolderText = ""
        Me.TxtToken.Size = New System.Drawing.Size(327, 37)
        Me.TxtToken.TabIndex = 12
        Me.TxtToken.Texts = ""
        Me.TxtToken.UnderLinedStyle = False
        '
        'TxtMerchantID
        '
        Me.TxtMerchantID.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMerchantID.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtMerchantID.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtMerchantID.BorderRadius = 8
        Me.TxtMerchantID.BorderSize = 1
        Me.TxtMerchantID.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMerchantID.ForeColor = System.Drawing.Color.Blue
        Me.TxtMerchantID.IsFocused = False
        Me.TxtMerchantID.Location = New System.Drawing.Point(230, 298)
        Me.TxtMerchantID.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMerchantID.MultiLine = False
        Me.TxtMerchantID.Name = "TxtMerchantID"
        Me.TxtMerchantID.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtMerchantID.PasswordChar = False
        Me.TxtMerchantID.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtMerchantID.PlaceHolderText = ""
        Me.TxtMerchantID.Size = New System.Drawing.Size(261, 37)
        Me.TxtMerchantID.TabIndex = 12
        Me.TxtMerchantID.Texts = ""
        Me.TxtMerchantID.UnderLinedStyle = False
        '
        'TxtIMEI
        '
        Me.TxtIMEI.BackColor = System.Drawing.SystemColors.Window
        Me.TxtIMEI.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtIMEI.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtIMEI.BorderRadius = 8
        Me.TxtIMEI.BorderSize = 1
        Me.TxtIMEI.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIMEI.ForeColor = System.Drawing.Color.Blue
        Me.TxtIMEI.IsFocused = False
        Me.TxtIMEI.Location = New System.Drawing.Point(230, 339)
        Me.TxtIMEI.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtIMEI.MultiLine = False
        Me.TxtIMEI.Name = "TxtIMEI"
        Me.TxtIMEI.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtIMEI.PasswordChar = False
        Me.TxtIMEI.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtIMEI.PlaceHolderText = ""
        Me.TxtIMEI.Size = New System.Drawing.Size(261, 37)
        Me.TxtIMEI.TabIndex = 16
        Me.TxtIMEI.Texts = ""
        Me.TxtIMEI.UnderLinedStyle = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.BtnSave, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtnCancel, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 379)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(560, 57)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSave.BorderRadius = 20
        Me.BtnSave.BorderSize = 0
        Me.BtnSave.FlatAppearance.BorderSize = 0
        Me.BtnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSave.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.ForeColor = System.Drawing.Color.White
        Me.BtnSave.Location = New System.Drawing.Point(149, 11)
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 2, 15, 2)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(116, 35)
        Me.BtnSave.TabIndex = 13
        Me.BtnSave.Text = "Save"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.BorderRadius = 20
        Me.BtnCancel.BorderSize = 0
        Me.BtnCancel.FlatAppearance.BorderSize = 0
        Me.BtnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.White
        Me.BtnCancel.Location = New System.Drawing.Point(295, 11)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(15, 2, 2, 2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(116, 35)
        Me.BtnCancel.TabIndex = 14
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'WavesPanel1
        '
        Me.WavesPanel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 40
        Me.WavesPanel1.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.WavesPanel1, 2)
        Me.WavesPanel1.Controls.Add(Me.Label4)
        Me.WavesPanel1.Controls.Add(Me.Label3)
        Me.WavesPanel1.Controls.Add(Me.SwitchBank)
        Me.WavesPanel1.Location = New System.Drawing.Point(116, 51)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(334, 35)
        Me.WavesPanel1.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(196, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(125, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Razorpay"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(13, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(125, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Pine Labs"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SwitchBank
        '
        Me.SwitchBank.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SwitchBank.Location = New System.Drawing.Point(138, 7)
        Me.SwitchBank.MinimumSize = New System.Drawing.Size(45, 22)
        Me.SwitchBank.Name = "SwitchBank"
        Me.SwitchBank.OffBackColor = System.Drawing.Color.Gray
        Me.SwitchBank.OffToggleColor = System.Drawing.Color.Aqua
        Me.SwitchBank.OnBackColor = System.Drawing.Color.Gray
        Me.SwitchBank.OnToggleColor = System.Drawing.Color.Aqua
        Me.SwitchBank.Size = New System.Drawing.Size(58, 22)
        Me.SwitchBank.TabIndex = 0
        Me.SwitchBank.Text = "WavesToggleButton1"
        Me.SwitchBank.UseVisualStyleBackColor = True
        '
        'NewPosMachine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "NewPosMachine"
        Me.Size = New System.Drawing.Size(566, 439)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.WavesPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LblTitle As Label
    Friend WithEvents TxtSerial As WavesTextBox
    Friend WithEvents TxtStoreId As WavesTextBox
    Friend WithEvents TxtClientID As WavesTextBox
    Friend WithEvents TxtMerchantPOS As WavesTextBox
    Friend WithEvents TxtToken As WavesTextBox
    Friend WithEvents TxtMerchantID As WavesTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TxtIMEI As WavesTextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents BtnSave As WavesButton
    Friend WithEvents BtnCancel As WavesButton
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents SwitchBank As WavesToggleButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
End Class
