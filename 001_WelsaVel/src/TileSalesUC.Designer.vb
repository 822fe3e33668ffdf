<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TileSalesUC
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
        Me.PanelBack = New WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblAmount = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblCount = New GalsaNo()
        Me.PanelBack.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBack
        '
        Me.PanelBack.BackColor = System.Drawing.Color.Magenta
        Me.PanelBack.BorderColor = System.Drawing.Color.Magenta
        Me.PanelBack.BorderRadius = 25
        Me.PanelBack.BorderSize = 0
        Me.PanelBack.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBack.Location = New System.Drawing.Point(0, 0)
        Me.PanelBack.MinimumSize = New System.Drawing.Size(50, 50)
        Me.PanelBack.Name = "PanelBack"
        Me.PanelBack.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelBack.Size = New System.Drawing.Size(183, 100)
        Me.PanelBack.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCount, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblAmount, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(163, 80)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'LblAmount
        '
        Me.LblAmount.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblAmount, 2)
        Me.LblAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblAmount.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAmount.ForeColor = System.Drawing.Color.Black
        Me.LblAmount.Location = New System.Drawing.Point(0, 40)
        Me.LblAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.LblAmount.Name = "LblAmount"
        Me.LblAmount.Size = New System.Drawing.Size(163, 40)
        Me.LblAmount.TabIndex = 1
        Me.LblAmount.Text = "0.00"
        Me.LblAmount.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTitle.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.Black
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(123, 40)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "Day Total"
        '
        'LblCount
        '
        Me.LblCount.BackColor = System.Drawing.Color.BlueViolet
        Me.LblCount.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblCount.BorderRadius = 15
        Me.LblCount.BorderSize = 0
        Me.LblCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCount.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.ForeColor = System.Drawing.Color.Black
        Me.LblCount.Location = New System.Drawing.Point(123, 0)
        Me.LblCount.Margin = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.LblCount.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(40, 25)
        Me.LblCount.TabIndex = 4
        Me.LblCount.Text = "999"
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TileSalesUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Controls.Add(Me.PanelBack)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "TileSalesUC"
        Me.Size = New System.Drawing.Size(183, 100)
        Me.PanelBack.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblAmount As Label
    Friend WithEvents LblTitle As Label
    Friend WithEvents PanelBack As WavesPanel
    Friend WithEvents LblCount As GalsaNo
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
