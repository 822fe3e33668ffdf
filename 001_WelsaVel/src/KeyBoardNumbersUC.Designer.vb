<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyBoardNumbersUC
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LblClose = New GalsaNo
        Me.LblDec = New GalsaNo
        Me.Lbl00 = New GalsaNo
        Me.Lbl0 = New GalsaNo
        Me.LblEnter = New GalsaNo
        Me.Lbl9 = New GalsaNo
        Me.Lbl8 = New GalsaNo
        Me.Lbl7 = New GalsaNo
        Me.Lbl6 = New GalsaNo
        Me.Lbl5 = New GalsaNo
        Me.Lbl4 = New GalsaNo
        Me.Lbl3 = New GalsaNo
        Me.Lbl2 = New GalsaNo
        Me.Lbl1 = New GalsaNo
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblClose, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDec, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl00, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl0, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEnter, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl9, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl8, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl7, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl6, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl5, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Lbl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(331, 287)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'LblClose
        '
        Me.LblClose.BorderColor = System.Drawing.Color.Silver
        Me.LblClose.BorderRadius = 40
        Me.LblClose.BorderSize = 0
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblClose.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClose.Location = New System.Drawing.Point(251, 5)
        Me.LblClose.Margin = New System.Windows.Forms.Padding(5)
        Me.LblClose.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Size = New System.Drawing.Size(75, 61)
        Me.LblClose.TabIndex = 15
        Me.LblClose.Text = "X"
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDec
        '
        Me.LblDec.BorderColor = System.Drawing.Color.Silver
        Me.LblDec.BorderRadius = 40
        Me.LblDec.BorderSize = 2
        Me.LblDec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDec.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDec.Location = New System.Drawing.Point(169, 218)
        Me.LblDec.Margin = New System.Windows.Forms.Padding(5)
        Me.LblDec.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblDec.Name = "LblDec"
        Me.LblDec.Size = New System.Drawing.Size(72, 64)
        Me.LblDec.TabIndex = 14
        Me.LblDec.Text = "."
        Me.LblDec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl00
        '
        Me.Lbl00.BorderColor = System.Drawing.Color.Silver
        Me.Lbl00.BorderRadius = 40
        Me.Lbl00.BorderSize = 2
        Me.Lbl00.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl00.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl00.Location = New System.Drawing.Point(87, 218)
        Me.Lbl00.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl00.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl00.Name = "Lbl00"
        Me.Lbl00.Size = New System.Drawing.Size(72, 64)
        Me.Lbl00.TabIndex = 13
        Me.Lbl00.Text = "0 0"
        Me.Lbl00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl0
        '
        Me.Lbl0.BorderColor = System.Drawing.Color.Silver
        Me.Lbl0.BorderRadius = 40
        Me.Lbl0.BorderSize = 2
        Me.Lbl0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl0.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl0.Location = New System.Drawing.Point(5, 218)
        Me.Lbl0.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl0.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl0.Name = "Lbl0"
        Me.Lbl0.Size = New System.Drawing.Size(72, 64)
        Me.Lbl0.TabIndex = 12
        Me.Lbl0.Text = "0"
        Me.Lbl0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEnter
        '
        Me.LblEnter.BackColor = System.Drawing.Color.Transparent
        Me.LblEnter.BorderColor = System.Drawing.Color.Silver
        Me.LblEnter.BorderRadius = 40
        Me.LblEnter.BorderSize = 2
        Me.LblEnter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEnter.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEnter.Image = My.Resources.Resources.enter
        Me.LblEnter.Location = New System.Drawing.Point(251, 147)
        Me.LblEnter.Margin = New System.Windows.Forms.Padding(5)
        Me.LblEnter.MinimumSize = New System.Drawing.Size(10, 10)
        Me.LblEnter.Name = "LblEnter"
        Me.TableLayoutPanel1.SetRowSpan(Me.LblEnter, 2)
        Me.LblEnter.Size = New System.Drawing.Size(75, 135)
        Me.LblEnter.TabIndex = 11
        Me.LblEnter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl9
        '
        Me.Lbl9.BorderColor = System.Drawing.Color.Silver
        Me.Lbl9.BorderRadius = 40
        Me.Lbl9.BorderSize = 2
        Me.Lbl9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl9.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl9.Location = New System.Drawing.Point(169, 147)
        Me.Lbl9.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl9.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl9.Name = "Lbl9"
        Me.Lbl9.Size = New System.Drawing.Size(72, 61)
        Me.Lbl9.TabIndex = 10
        Me.Lbl9.Text = "9"
        Me.Lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl8
        '
        Me.Lbl8.BorderColor = System.Drawing.Color.Silver
        Me.Lbl8.BorderRadius = 40
        Me.Lbl8.BorderSize = 2
        Me.Lbl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl8.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl8.Location = New System.Drawing.Point(87, 147)
        Me.Lbl8.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl8.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl8.Name = "Lbl8"
        Me.Lbl8.Size = New System.Drawing.Size(72, 61)
        Me.Lbl8.TabIndex = 9
        Me.Lbl8.Text = "8"
        Me.Lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl7
        '
        Me.Lbl7.BorderColor = System.Drawing.Color.Silver
        Me.Lbl7.BorderRadius = 40
        Me.Lbl7.BorderSize = 2
        Me.Lbl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl7.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl7.Location = New System.Drawing.Point(5, 147)
        Me.Lbl7.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl7.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl7.Name = "Lbl7"
        Me.Lbl7.Size = New System.Drawing.Size(72, 61)
        Me.Lbl7.TabIndex = 8
        Me.Lbl7.Text = "7"
        Me.Lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl6
        '
        Me.Lbl6.BorderColor = System.Drawing.Color.Silver
        Me.Lbl6.BorderRadius = 40
        Me.Lbl6.BorderSize = 2
        Me.Lbl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl6.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl6.Location = New System.Drawing.Point(169, 76)
        Me.Lbl6.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl6.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(72, 61)
        Me.Lbl6.TabIndex = 6
        Me.Lbl6.Text = "6"
        Me.Lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl5
        '
        Me.Lbl5.BorderColor = System.Drawing.Color.Silver
        Me.Lbl5.BorderRadius = 40
        Me.Lbl5.BorderSize = 2
        Me.Lbl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl5.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl5.Location = New System.Drawing.Point(87, 76)
        Me.Lbl5.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl5.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(72, 61)
        Me.Lbl5.TabIndex = 5
        Me.Lbl5.Text = "5"
        Me.Lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl4
        '
        Me.Lbl4.BorderColor = System.Drawing.Color.Silver
        Me.Lbl4.BorderRadius = 40
        Me.Lbl4.BorderSize = 2
        Me.Lbl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl4.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl4.Location = New System.Drawing.Point(5, 76)
        Me.Lbl4.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl4.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(72, 61)
        Me.Lbl4.TabIndex = 4
        Me.Lbl4.Text = "4"
        Me.Lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl3
        '
        Me.Lbl3.BorderColor = System.Drawing.Color.Silver
        Me.Lbl3.BorderRadius = 40
        Me.Lbl3.BorderSize = 2
        Me.Lbl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl3.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl3.Location = New System.Drawing.Point(169, 5)
        Me.Lbl3.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl3.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(72, 61)
        Me.Lbl3.TabIndex = 2
        Me.Lbl3.Text = "3"
        Me.Lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl2
        '
        Me.Lbl2.BorderColor = System.Drawing.Color.Silver
        Me.Lbl2.BorderRadius = 40
        Me.Lbl2.BorderSize = 2
        Me.Lbl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl2.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl2.Location = New System.Drawing.Point(87, 5)
        Me.Lbl2.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl2.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(72, 61)
        Me.Lbl2.TabIndex = 1
        Me.Lbl2.Text = "2"
        Me.Lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl1
        '
        Me.Lbl1.BorderColor = System.Drawing.Color.Silver
        Me.Lbl1.BorderRadius = 40
        Me.Lbl1.BorderSize = 2
        Me.Lbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl1.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1.Location = New System.Drawing.Point(5, 5)
        Me.Lbl1.Margin = New System.Windows.Forms.Padding(5)
        Me.Lbl1.MinimumSize = New System.Drawing.Size(10, 10)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(72, 61)
        Me.Lbl1.TabIndex = 0
        Me.Lbl1.Text = "1"
        Me.Lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyBoardNumbersUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "KeyBoardNumbersUC"
        Me.Size = New System.Drawing.Size(331, 287)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lbl1 As GalsaNo
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblDec As GalsaNo
    Friend WithEvents Lbl00 As GalsaNo
    Friend WithEvents Lbl0 As GalsaNo
    Friend WithEvents LblEnter As GalsaNo
    Friend WithEvents Lbl9 As GalsaNo
    Friend WithEvents Lbl8 As GalsaNo
    Friend WithEvents Lbl7 As GalsaNo
    Friend WithEvents Lbl6 As GalsaNo
    Friend WithEvents Lbl5 As GalsaNo
    Friend WithEvents Lbl4 As GalsaNo
    Friend WithEvents Lbl3 As GalsaNo
    Friend WithEvents Lbl2 As GalsaNo
    Friend WithEvents LblClose As GalsaNo

End Class
