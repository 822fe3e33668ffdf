<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovingListMenuControl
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
        Me.LblDates = New WelsaVel.GalsaNo()
        Me.LblDays = New WelsaVel.GalsaNo()
        Me.LblCount = New WelsaVel.GalsaNo()
        Me.PanelSelected = New WelsaVel.WavesPanel()
        Me.LblTitle = New WelsaVel.GalsaNo()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'LblDates
        '
        Me.LblDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDates.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblDates.BorderRadius = 0
        Me.LblDates.BorderSize = 0
        Me.LblDates.Font = New System.Drawing.Font("Roboto", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDates.ForeColor = System.Drawing.Color.DimGray
        Me.LblDates.Location = New System.Drawing.Point(18, 71)
        Me.LblDates.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblDates.Name = "LblDates"
        Me.LblDates.Size = New System.Drawing.Size(248, 21)
        Me.LblDates.TabIndex = 5
        Me.LblDates.Text = "from 01-06-2024 to 31-07-2024"
        Me.LblDates.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblDays
        '
        Me.LblDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDays.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblDays.BorderRadius = 0
        Me.LblDays.BorderSize = 0
        Me.LblDays.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDays.ForeColor = System.Drawing.Color.DimGray
        Me.LblDays.Location = New System.Drawing.Point(16, 46)
        Me.LblDays.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblDays.Name = "LblDays"
        Me.LblDays.Size = New System.Drawing.Size(248, 23)
        Me.LblDays.TabIndex = 4
        Me.LblDays.Text = "from Last 30 Days"
        Me.LblDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCount
        '
        Me.LblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblCount.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.LblCount.BorderRadius = 40
        Me.LblCount.BorderSize = 0
        Me.LblCount.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblCount.Location = New System.Drawing.Point(324, 59)
        Me.LblCount.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(64, 34)
        Me.LblCount.TabIndex = 3
        Me.LblCount.Text = "#999"
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSelected
        '
        Me.PanelSelected.BackColor = System.Drawing.Color.Green
        Me.PanelSelected.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.PanelSelected.BorderRadius = 0
        Me.PanelSelected.BorderSize = 0
        Me.PanelSelected.Location = New System.Drawing.Point(0, -2)
        Me.PanelSelected.MinimumSize = New System.Drawing.Size(10, 50)
        Me.PanelSelected.Name = "PanelSelected"
        Me.PanelSelected.Size = New System.Drawing.Size(14, 152)
        Me.PanelSelected.TabIndex = 2
        Me.PanelSelected.Visible = False
        '
        'LblTitle
        '
        Me.LblTitle.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblTitle.BorderRadius = 0
        Me.LblTitle.BorderSize = 0
        Me.LblTitle.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.DimGray
        Me.LblTitle.Location = New System.Drawing.Point(16, 4)
        Me.LblTitle.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(368, 39)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "Slow Moving Items"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 95)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(392, 1)
        Me.Panel1.TabIndex = 6
        '
        'MovingListMenuControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LblDates)
        Me.Controls.Add(Me.LblDays)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.PanelSelected)
        Me.Controls.Add(Me.LblTitle)
        Me.Name = "MovingListMenuControl"
        Me.Size = New System.Drawing.Size(392, 96)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As GalsaNo
    Friend WithEvents PanelSelected As WavesPanel
    Friend WithEvents LblCount As GalsaNo
    Friend WithEvents LblDays As GalsaNo
    Friend WithEvents LblDates As GalsaNo
    Friend WithEvents Panel1 As Panel
End Class
