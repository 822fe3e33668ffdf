<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VehicleDetailsListUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.PbSave = New System.Windows.Forms.PictureBox()
        Me.PbAdd = New System.Windows.Forms.PictureBox()
        Me.PanelEntry = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtDate = New System.Windows.Forms.MaskedTextBox()
        Me.TxtDriverName = New System.Windows.Forms.TextBox()
        Me.TxtAverage = New System.Windows.Forms.TextBox()
        Me.TxtFuelQty = New System.Windows.Forms.TextBox()
        Me.TxtFuelAmount = New System.Windows.Forms.TextBox()
        Me.TxtPumpName = New System.Windows.Forms.TextBox()
        Me.TxtTotalKm = New System.Windows.Forms.TextBox()
        Me.TxtClosingKM = New System.Windows.Forms.TextBox()
        Me.TxtVehicleNumber = New System.Windows.Forms.TextBox()
        Me.TxtStartKm = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEntry.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PbSave
        '
        Me.PbSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PbSave.BackColor = System.Drawing.Color.White
        Me.PbSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbSave.Image = Global.WelsaVel.My.Resources.Resources.SaveDisabled
        Me.PbSave.Location = New System.Drawing.Point(-1, 650)
        Me.PbSave.Name = "PbSave"
        Me.PbSave.Size = New System.Drawing.Size(50, 50)
        Me.PbSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbSave.TabIndex = 8
        Me.PbSave.TabStop = False
        Me.PbSave.Tag = ""
        '
        'PbAdd
        '
        Me.PbAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbAdd.BackColor = System.Drawing.Color.White
        Me.PbAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbAdd.Image = Global.WelsaVel.My.Resources.Resources.AddRecord
        Me.PbAdd.Location = New System.Drawing.Point(1500, 650)
        Me.PbAdd.Name = "PbAdd"
        Me.PbAdd.Size = New System.Drawing.Size(60, 50)
        Me.PbAdd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbAdd.TabIndex = 6
        Me.PbAdd.TabStop = False
        Me.PbAdd.Tag = ""
        '
        'PanelEntry
        '
        Me.PanelEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEntry.BackColor = System.Drawing.Color.AliceBlue
        Me.PanelEntry.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.PanelEntry.ColumnCount = 10
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.PanelEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelEntry.Controls.Add(Me.TxtDate, 0, 0)
        Me.PanelEntry.Controls.Add(Me.TxtDriverName, 9, 0)
        Me.PanelEntry.Controls.Add(Me.TxtAverage, 8, 0)
        Me.PanelEntry.Controls.Add(Me.TxtFuelQty, 7, 0)
        Me.PanelEntry.Controls.Add(Me.TxtFuelAmount, 6, 0)
        Me.PanelEntry.Controls.Add(Me.TxtPumpName, 5, 0)
        Me.PanelEntry.Controls.Add(Me.TxtTotalKm, 4, 0)
        Me.PanelEntry.Controls.Add(Me.TxtClosingKM, 3, 0)
        Me.PanelEntry.Controls.Add(Me.TxtVehicleNumber, 1, 0)
        Me.PanelEntry.Controls.Add(Me.TxtStartKm, 2, 0)
        Me.PanelEntry.Location = New System.Drawing.Point(51, 651)
        Me.PanelEntry.Name = "PanelEntry"
        Me.PanelEntry.RowCount = 1
        Me.PanelEntry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelEntry.Size = New System.Drawing.Size(1449, 47)
        Me.PanelEntry.TabIndex = 7
        Me.PanelEntry.Visible = False
        '
        'TxtDate
        '
        Me.TxtDate.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.TxtDate.Location = New System.Drawing.Point(4, 15)
        Me.TxtDate.Margin = New System.Windows.Forms.Padding(3, 14, 3, 3)
        Me.TxtDate.Mask = "00-00-0000"
        Me.TxtDate.Name = "TxtDate"
        Me.TxtDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.TxtDate.Size = New System.Drawing.Size(119, 19)
        Me.TxtDate.TabIndex = 0
        Me.TxtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtDriverName
        '
        Me.TxtDriverName.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtDriverName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDriverName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtDriverName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDriverName.Location = New System.Drawing.Point(1148, 13)
        Me.TxtDriverName.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtDriverName.Name = "TxtDriverName"
        Me.TxtDriverName.Size = New System.Drawing.Size(297, 19)
        Me.TxtDriverName.TabIndex = 9
        '
        'TxtAverage
        '
        Me.TxtAverage.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtAverage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtAverage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtAverage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAverage.Location = New System.Drawing.Point(1089, 13)
        Me.TxtAverage.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtAverage.Name = "TxtAverage"
        Me.TxtAverage.ReadOnly = True
        Me.TxtAverage.Size = New System.Drawing.Size(52, 19)
        Me.TxtAverage.TabIndex = 8
        '
        'TxtFuelQty
        '
        Me.TxtFuelQty.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtFuelQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFuelQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtFuelQty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFuelQty.Location = New System.Drawing.Point(1008, 13)
        Me.TxtFuelQty.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtFuelQty.Name = "TxtFuelQty"
        Me.TxtFuelQty.Size = New System.Drawing.Size(74, 19)
        Me.TxtFuelQty.TabIndex = 7
        '
        'TxtFuelAmount
        '
        Me.TxtFuelAmount.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtFuelAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtFuelAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtFuelAmount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFuelAmount.Location = New System.Drawing.Point(884, 13)
        Me.TxtFuelAmount.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtFuelAmount.Name = "TxtFuelAmount"
        Me.TxtFuelAmount.Size = New System.Drawing.Size(117, 19)
        Me.TxtFuelAmount.TabIndex = 6
        '
        'TxtPumpName
        '
        Me.TxtPumpName.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtPumpName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPumpName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPumpName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPumpName.Location = New System.Drawing.Point(580, 13)
        Me.TxtPumpName.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtPumpName.Name = "TxtPumpName"
        Me.TxtPumpName.Size = New System.Drawing.Size(297, 19)
        Me.TxtPumpName.TabIndex = 5
        '
        'TxtTotalKm
        '
        Me.TxtTotalKm.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtTotalKm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTotalKm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtTotalKm.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalKm.Location = New System.Drawing.Point(501, 13)
        Me.TxtTotalKm.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtTotalKm.Name = "TxtTotalKm"
        Me.TxtTotalKm.ReadOnly = True
        Me.TxtTotalKm.Size = New System.Drawing.Size(72, 19)
        Me.TxtTotalKm.TabIndex = 4
        '
        'TxtClosingKM
        '
        Me.TxtClosingKM.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtClosingKM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtClosingKM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtClosingKM.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtClosingKM.Location = New System.Drawing.Point(390, 13)
        Me.TxtClosingKM.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtClosingKM.Name = "TxtClosingKM"
        Me.TxtClosingKM.Size = New System.Drawing.Size(104, 19)
        Me.TxtClosingKM.TabIndex = 3
        '
        'TxtVehicleNumber
        '
        Me.TxtVehicleNumber.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtVehicleNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtVehicleNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtVehicleNumber.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVehicleNumber.Location = New System.Drawing.Point(130, 13)
        Me.TxtVehicleNumber.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtVehicleNumber.Name = "TxtVehicleNumber"
        Me.TxtVehicleNumber.Size = New System.Drawing.Size(144, 19)
        Me.TxtVehicleNumber.TabIndex = 1
        '
        'TxtStartKm
        '
        Me.TxtStartKm.BackColor = System.Drawing.Color.AliceBlue
        Me.TxtStartKm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtStartKm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtStartKm.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStartKm.Location = New System.Drawing.Point(281, 13)
        Me.TxtStartKm.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TxtStartKm.Name = "TxtStartKm"
        Me.TxtStartKm.Size = New System.Drawing.Size(102, 19)
        Me.TxtStartKm.TabIndex = 2
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(3, 3)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1557, 641)
        Me.DGV.TabIndex = 5
        '
        'VehicleDetailsListUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.PbSave)
        Me.Controls.Add(Me.PbAdd)
        Me.Controls.Add(Me.PanelEntry)
        Me.Controls.Add(Me.DGV)
        Me.Name = "VehicleDetailsListUC"
        Me.Size = New System.Drawing.Size(1563, 704)
        CType(Me.PbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEntry.ResumeLayout(False)
        Me.PanelEntry.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PbSave As PictureBox
    Friend WithEvents PbAdd As PictureBox
    Friend WithEvents PanelEntry As TableLayoutPanel
    Friend WithEvents TxtDate As MaskedTextBox
    Friend WithEvents TxtDriverName As TextBox
    Friend WithEvents TxtAverage As TextBox
    Friend WithEvents TxtFuelQty As TextBox
    Friend WithEvents TxtFuelAmount As TextBox
    Friend WithEvents TxtPumpName As TextBox
    Friend WithEvents TxtTotalKm As TextBox
    Friend WithEvents TxtClosingKM As TextBox
    Friend WithEvents TxtVehicleNumber As TextBox
    Friend WithEvents TxtStartKm As TextBox
    Friend WithEvents DGV As DataGridView
    Friend WithEvents ToolTip1 As ToolTip
End Class
