<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EWayBillUserControl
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
        Me.BtnOk = New WavesControlsLib.WavesButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.TxtMode = New WavesControlsLib.WavesTextBox()
        Me.TxtDistance = New WavesControlsLib.WavesTextBox()
        Me.TxtVehicle = New WavesControlsLib.WavesTextBox()
        Me.TxtTranId = New WavesControlsLib.WavesTextBox()
        Me.TxtTranDocNo = New WavesControlsLib.WavesTextBox()
        Me.TxtTranDocDate = New WavesControlsLib.WavesTextBox()
        Me.BtnCancel = New WavesControlsLib.WavesButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.BtnOk, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtDistance, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtVehicle, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTranId, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTranDocNo, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtTranDocDate, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnCancel, 1, 8)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(447, 342)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'BtnOk
        '
        Me.BtnOk.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOk.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOk.BorderRadius = 30
        Me.BtnOk.BorderSize = 0
        Me.BtnOk.FlatAppearance.BorderSize = 0
        Me.BtnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOk.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOk.ForeColor = System.Drawing.Color.White
        Me.BtnOk.Location = New System.Drawing.Point(88, 293)
        Me.BtnOk.Margin = New System.Windows.Forms.Padding(3, 3, 20, 3)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(115, 36)
        Me.BtnOk.TabIndex = 13
        Me.BtnOk.Text = "Generate"
        Me.BtnOk.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(0, 160)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(223, 40)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Transporter ID/GSTIN :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(0, 120)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label8.Size = New System.Drawing.Size(223, 40)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Vehicle No. :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(0, 200)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label7.Size = New System.Drawing.Size(223, 40)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Transporter Doc.No. :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(0, 80)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(223, 40)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Distance :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(0, 240)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(223, 40)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Transporter Doc. Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 40)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(223, 40)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Transport Mode :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblTitle, 2)
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.LblTitle.Size = New System.Drawing.Size(447, 30)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "DIRECT E-WAY BILL GENERATION"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtMode
        '
        Me.TxtMode.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMode.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtMode.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtMode.BorderRadius = 8
        Me.TxtMode.BorderSize = 1
        Me.TxtMode.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMode.ForeColor = System.Drawing.Color.Blue
        Me.TxtMode.IsFocused = False
        Me.TxtMode.Location = New System.Drawing.Point(227, 44)
        Me.TxtMode.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMode.MultiLine = False
        Me.TxtMode.Name = "TxtMode"
        Me.TxtMode.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtMode.PasswordChar = False
        Me.TxtMode.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtMode.PlaceHolderText = ""
        Me.TxtMode.Size = New System.Drawing.Size(96, 39)
        Me.TxtMode.TabIndex = 9
        Me.TxtMode.Texts = ""
        Me.TxtMode.UnderLinedStyle = False
        '
        'TxtDistance
        '
        Me.TxtDistance.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDistance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtDistance.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtDistance.BorderRadius = 8
        Me.TxtDistance.BorderSize = 1
        Me.TxtDistance.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDistance.ForeColor = System.Drawing.Color.Blue
        Me.TxtDistance.IsFocused = False
        Me.TxtDistance.Location = New System.Drawing.Point(227, 84)
        Me.TxtDistance.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDistance.MultiLine = False
        Me.TxtDistance.Name = "TxtDistance"
        Me.TxtDistance.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtDistance.PasswordChar = False
        Me.TxtDistance.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtDistance.PlaceHolderText = ""
        Me.TxtDistance.Size = New System.Drawing.Size(96, 39)
        Me.TxtDistance.TabIndex = 10
        Me.TxtDistance.Texts = ""
        Me.TxtDistance.UnderLinedStyle = False
        '
        'TxtVehicle
        '
        Me.TxtVehicle.BackColor = System.Drawing.SystemColors.Window
        Me.TxtVehicle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtVehicle.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtVehicle.BorderRadius = 8
        Me.TxtVehicle.BorderSize = 1
        Me.TxtVehicle.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVehicle.ForeColor = System.Drawing.Color.Blue
        Me.TxtVehicle.IsFocused = False
        Me.TxtVehicle.Location = New System.Drawing.Point(227, 124)
        Me.TxtVehicle.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtVehicle.MultiLine = False
        Me.TxtVehicle.Name = "TxtVehicle"
        Me.TxtVehicle.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtVehicle.PasswordChar = False
        Me.TxtVehicle.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtVehicle.PlaceHolderText = ""
        Me.TxtVehicle.Size = New System.Drawing.Size(186, 39)
        Me.TxtVehicle.TabIndex = 11
        Me.TxtVehicle.Texts = ""
        Me.TxtVehicle.UnderLinedStyle = False
        '
        'TxtTranId
        '
        Me.TxtTranId.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTranId.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtTranId.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtTranId.BorderRadius = 8
        Me.TxtTranId.BorderSize = 1
        Me.TxtTranId.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTranId.ForeColor = System.Drawing.Color.Blue
        Me.TxtTranId.IsFocused = False
        Me.TxtTranId.Location = New System.Drawing.Point(227, 164)
        Me.TxtTranId.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtTranId.MultiLine = False
        Me.TxtTranId.Name = "TxtTranId"
        Me.TxtTranId.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtTranId.PasswordChar = False
        Me.TxtTranId.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtTranId.PlaceHolderText = ""
        Me.TxtTranId.Size = New System.Drawing.Size(186, 39)
        Me.TxtTranId.TabIndex = 12
        Me.TxtTranId.Texts = ""
        Me.TxtTranId.UnderLinedStyle = False
        '
        'TxtTranDocNo
        '
        Me.TxtTranDocNo.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTranDocNo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtTranDocNo.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtTranDocNo.BorderRadius = 8
        Me.TxtTranDocNo.BorderSize = 1
        Me.TxtTranDocNo.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTranDocNo.ForeColor = System.Drawing.Color.Blue
        Me.TxtTranDocNo.IsFocused = False
        Me.TxtTranDocNo.Location = New System.Drawing.Point(227, 204)
        Me.TxtTranDocNo.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtTranDocNo.MultiLine = False
        Me.TxtTranDocNo.Name = "TxtTranDocNo"
        Me.TxtTranDocNo.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtTranDocNo.PasswordChar = False
        Me.TxtTranDocNo.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtTranDocNo.PlaceHolderText = ""
        Me.TxtTranDocNo.Size = New System.Drawing.Size(186, 39)
        Me.TxtTranDocNo.TabIndex = 12
        Me.TxtTranDocNo.Texts = ""
        Me.TxtTranDocNo.UnderLinedStyle = False
        '
        'TxtTranDocDate
        '
        Me.TxtTranDocDate.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTranDocDate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtTranDocDate.BorderFocusColor = System.Drawing.Color.Fuchsia
        Me.TxtTranDocDate.BorderRadius = 8
        Me.TxtTranDocDate.BorderSize = 1
        Me.TxtTranDocDate.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTranDocDate.ForeColor = System.Drawing.Color.Blue
        Me.TxtTranDocDate.IsFocused = False
        Me.TxtTranDocDate.Location = New System.Drawing.Point(227, 244)
        Me.TxtTranDocDate.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtTranDocDate.MultiLine = False
        Me.TxtTranDocDate.Name = "TxtTranDocDate"
        Me.TxtTranDocDate.Padding = New System.Windows.Forms.Padding(7)
        Me.TxtTranDocDate.PasswordChar = False
        Me.TxtTranDocDate.PlaceHolderColor = System.Drawing.Color.DarkGray
        Me.TxtTranDocDate.PlaceHolderText = ""
        Me.TxtTranDocDate.Size = New System.Drawing.Size(186, 39)
        Me.TxtTranDocDate.TabIndex = 12
        Me.TxtTranDocDate.Texts = ""
        Me.TxtTranDocDate.UnderLinedStyle = False
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.BorderRadius = 30
        Me.BtnCancel.BorderSize = 0
        Me.BtnCancel.FlatAppearance.BorderSize = 0
        Me.BtnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.White
        Me.BtnCancel.Location = New System.Drawing.Point(243, 293)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(115, 36)
        Me.BtnCancel.TabIndex = 14
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'EWayBillUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "EWayBillUserControl"
        Me.Size = New System.Drawing.Size(447, 342)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents LblTitle As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtMode As WavesControlsLib.WavesTextBox
    Friend WithEvents TxtDistance As WavesControlsLib.WavesTextBox
    Friend WithEvents TxtVehicle As WavesControlsLib.WavesTextBox
    Friend WithEvents TxtTranId As WavesControlsLib.WavesTextBox
    Friend WithEvents TxtTranDocNo As WavesControlsLib.WavesTextBox
    Friend WithEvents TxtTranDocDate As WavesControlsLib.WavesTextBox
    Friend WithEvents BtnCancel As WavesControlsLib.WavesButton
    Friend WithEvents BtnOk As WavesControlsLib.WavesButton
End Class
