<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DashBoardUC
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblVehicleNumber = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lblcount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblFuelAmount = New System.Windows.Forms.Label()
        Me.LblAverage = New System.Windows.Forms.Label()
        Me.LblFuelQty = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblTotalKm = New System.Windows.Forms.Label()
        Me.MaterialCard1 = New MaterialSkin.Controls.MaterialCard()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(335, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Final Amount"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblVehicleNumber
        '
        Me.LblVehicleNumber.BackColor = System.Drawing.Color.White
        Me.LblVehicleNumber.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblVehicleNumber.Font = New System.Drawing.Font("Arial", 13.8!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVehicleNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblVehicleNumber.Location = New System.Drawing.Point(18, 22)
        Me.LblVehicleNumber.Name = "LblVehicleNumber"
        Me.LblVehicleNumber.Size = New System.Drawing.Size(273, 28)
        Me.LblVehicleNumber.TabIndex = 5
        Me.LblVehicleNumber.Text = "Vehicle Number"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(233, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 24)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Total Items"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lblcount
        '
        Me.Lblcount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lblcount.BackColor = System.Drawing.Color.White
        Me.Lblcount.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblcount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Lblcount.Location = New System.Drawing.Point(420, 19)
        Me.Lblcount.Name = "Lblcount"
        Me.Lblcount.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Lblcount.Size = New System.Drawing.Size(86, 32)
        Me.Lblcount.TabIndex = 4
        Me.Lblcount.Text = "0"
        Me.Lblcount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(146, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 24)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Fuel Qty"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFuelAmount
        '
        Me.LblFuelAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblFuelAmount.BackColor = System.Drawing.Color.White
        Me.LblFuelAmount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFuelAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblFuelAmount.Location = New System.Drawing.Point(28, 77)
        Me.LblFuelAmount.Name = "LblFuelAmount"
        Me.LblFuelAmount.Size = New System.Drawing.Size(109, 23)
        Me.LblFuelAmount.TabIndex = 6
        Me.LblFuelAmount.Text = "Amount"
        Me.LblFuelAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAverage
        '
        Me.LblAverage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAverage.BackColor = System.Drawing.Color.White
        Me.LblAverage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAverage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblAverage.Location = New System.Drawing.Point(335, 77)
        Me.LblAverage.Name = "LblAverage"
        Me.LblAverage.Size = New System.Drawing.Size(160, 23)
        Me.LblAverage.TabIndex = 7
        Me.LblAverage.Text = "Amount"
        Me.LblAverage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFuelQty
        '
        Me.LblFuelQty.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblFuelQty.BackColor = System.Drawing.Color.White
        Me.LblFuelQty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFuelQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblFuelQty.Location = New System.Drawing.Point(146, 77)
        Me.LblFuelQty.Name = "LblFuelQty"
        Me.LblFuelQty.Size = New System.Drawing.Size(73, 23)
        Me.LblFuelQty.TabIndex = 8
        Me.LblFuelQty.Text = "Qty"
        Me.LblFuelQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(28, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 24)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Fuel Amount"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalKm
        '
        Me.LblTotalKm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblTotalKm.BackColor = System.Drawing.Color.White
        Me.LblTotalKm.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalKm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblTotalKm.Location = New System.Drawing.Point(233, 77)
        Me.LblTotalKm.Name = "LblTotalKm"
        Me.LblTotalKm.Size = New System.Drawing.Size(104, 23)
        Me.LblTotalKm.TabIndex = 9
        Me.LblTotalKm.Text = "Amount"
        Me.LblTotalKm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaterialCard1
        '
        Me.MaterialCard1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaterialCard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MaterialCard1.Depth = 0
        Me.MaterialCard1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MaterialCard1.Location = New System.Drawing.Point(8, 10)
        Me.MaterialCard1.Margin = New System.Windows.Forms.Padding(14)
        Me.MaterialCard1.MouseState = MaterialSkin.MouseState.HOVER
        Me.MaterialCard1.Name = "MaterialCard1"
        Me.MaterialCard1.Padding = New System.Windows.Forms.Padding(14)
        Me.MaterialCard1.Size = New System.Drawing.Size(503, 121)
        Me.MaterialCard1.TabIndex = 14
        '
        'DashBoardUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LblVehicleNumber)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Lblcount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LblFuelAmount)
        Me.Controls.Add(Me.LblAverage)
        Me.Controls.Add(Me.LblFuelQty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblTotalKm)
        Me.Controls.Add(Me.MaterialCard1)
        Me.Name = "DashBoardUC"
        Me.Size = New System.Drawing.Size(520, 140)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents LblVehicleNumber As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Lblcount As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents LblFuelAmount As Label
    Friend WithEvents LblAverage As Label
    Friend WithEvents LblFuelQty As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LblTotalKm As Label
    Friend WithEvents MaterialCard1 As MaterialSkin.Controls.MaterialCard
End Class
