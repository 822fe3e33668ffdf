<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempListUC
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
        Me.Panel1 = New WelsaVel.RoundedPanelClass()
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
        Me.RoundedPanelClass1 = New WelsaVel.RoundedPanelClass()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.BorderColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RoundedPanelClass1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.LblVehicleNumber)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Lblcount)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.LblFuelAmount)
        Me.Panel1.Controls.Add(Me.LblAverage)
        Me.Panel1.Controls.Add(Me.LblFuelQty)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LblTotalKm)
        Me.Panel1.Edge = 50
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(514, 250)
        Me.Panel1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(345, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Final Amount"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblVehicleNumber
        '
        Me.LblVehicleNumber.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblVehicleNumber.Font = New System.Drawing.Font("Arial", 13.8!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVehicleNumber.ForeColor = System.Drawing.Color.White
        Me.LblVehicleNumber.Location = New System.Drawing.Point(14, 11)
        Me.LblVehicleNumber.Name = "LblVehicleNumber"
        Me.LblVehicleNumber.Size = New System.Drawing.Size(273, 28)
        Me.LblVehicleNumber.TabIndex = 1
        Me.LblVehicleNumber.Text = "Vehicle Number"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(251, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 24)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Total Items"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lblcount
        '
        Me.Lblcount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lblcount.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblcount.ForeColor = System.Drawing.Color.White
        Me.Lblcount.Location = New System.Drawing.Point(420, 14)
        Me.Lblcount.Name = "Lblcount"
        Me.Lblcount.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Lblcount.Size = New System.Drawing.Size(86, 32)
        Me.Lblcount.TabIndex = 0
        Me.Lblcount.Text = "0"
        Me.Lblcount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(164, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Fuel Qty"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFuelAmount
        '
        Me.LblFuelAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblFuelAmount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFuelAmount.ForeColor = System.Drawing.Color.White
        Me.LblFuelAmount.Location = New System.Drawing.Point(13, 217)
        Me.LblFuelAmount.Name = "LblFuelAmount"
        Me.LblFuelAmount.Size = New System.Drawing.Size(109, 23)
        Me.LblFuelAmount.TabIndex = 2
        Me.LblFuelAmount.Text = "Amount"
        Me.LblFuelAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAverage
        '
        Me.LblAverage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAverage.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAverage.ForeColor = System.Drawing.Color.White
        Me.LblAverage.Location = New System.Drawing.Point(345, 217)
        Me.LblAverage.Name = "LblAverage"
        Me.LblAverage.Size = New System.Drawing.Size(160, 23)
        Me.LblAverage.TabIndex = 2
        Me.LblAverage.Text = "Amount"
        Me.LblAverage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFuelQty
        '
        Me.LblFuelQty.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblFuelQty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFuelQty.ForeColor = System.Drawing.Color.White
        Me.LblFuelQty.Location = New System.Drawing.Point(164, 217)
        Me.LblFuelQty.Name = "LblFuelQty"
        Me.LblFuelQty.Size = New System.Drawing.Size(73, 23)
        Me.LblFuelQty.TabIndex = 2
        Me.LblFuelQty.Text = "Qty"
        Me.LblFuelQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 24)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Fuel Amount"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalKm
        '
        Me.LblTotalKm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LblTotalKm.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalKm.ForeColor = System.Drawing.Color.White
        Me.LblTotalKm.Location = New System.Drawing.Point(251, 217)
        Me.LblTotalKm.Name = "LblTotalKm"
        Me.LblTotalKm.Size = New System.Drawing.Size(104, 23)
        Me.LblTotalKm.TabIndex = 2
        Me.LblTotalKm.Text = "Amount"
        Me.LblTotalKm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RoundedPanelClass1
        '
        Me.RoundedPanelClass1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundedPanelClass1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RoundedPanelClass1.BackgroundImage = My.Resources.Resources.google_plus_flat
        Me.RoundedPanelClass1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.RoundedPanelClass1.BorderColor = System.Drawing.Color.Gray
        Me.RoundedPanelClass1.Edge = 100
        Me.RoundedPanelClass1.Location = New System.Drawing.Point(361, 3)
        Me.RoundedPanelClass1.Name = "RoundedPanelClass1"
        Me.RoundedPanelClass1.Size = New System.Drawing.Size(92, 91)
        Me.RoundedPanelClass1.TabIndex = 6
        '
        'TempListUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Panel1)
        Me.Name = "TempListUC"
        Me.Size = New System.Drawing.Size(520, 277)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As RoundedPanelClass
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
    Friend WithEvents RoundedPanelClass1 As RoundedPanelClass
End Class
