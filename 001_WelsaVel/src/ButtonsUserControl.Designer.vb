<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ButtonsUserControl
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
        Me.PanelButton = New System.Windows.Forms.TableLayoutPanel()
        Me.Button17 = New WavesButton()
        Me.Button16 = New WavesButton()
        Me.Button15 = New WavesButton()
        Me.Button14 = New WavesButton()
        Me.Button13 = New WavesButton()
        Me.Button12 = New WavesButton()
        Me.Button11 = New WavesButton()
        Me.Button10 = New WavesButton()
        Me.Button9 = New WavesButton()
        Me.Button8 = New WavesButton()
        Me.Button7 = New WavesButton()
        Me.Button6 = New WavesButton()
        Me.Button5 = New WavesButton()
        Me.Button4 = New WavesButton()
        Me.Button3 = New WavesButton()
        Me.Button2 = New WavesButton()
        Me.Button1 = New WavesButton()
        Me.Button0 = New WavesButton()
        Me.PanelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelButton
        '
        Me.PanelButton.BackColor = System.Drawing.Color.White
        Me.PanelButton.ColumnCount = 1
        Me.PanelButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelButton.Controls.Add(Me.Button17, 0, 17)
        Me.PanelButton.Controls.Add(Me.Button16, 0, 16)
        Me.PanelButton.Controls.Add(Me.Button15, 0, 15)
        Me.PanelButton.Controls.Add(Me.Button14, 0, 14)
        Me.PanelButton.Controls.Add(Me.Button13, 0, 13)
        Me.PanelButton.Controls.Add(Me.Button12, 0, 12)
        Me.PanelButton.Controls.Add(Me.Button11, 0, 11)
        Me.PanelButton.Controls.Add(Me.Button10, 0, 10)
        Me.PanelButton.Controls.Add(Me.Button9, 0, 9)
        Me.PanelButton.Controls.Add(Me.Button8, 0, 8)
        Me.PanelButton.Controls.Add(Me.Button7, 0, 7)
        Me.PanelButton.Controls.Add(Me.Button6, 0, 6)
        Me.PanelButton.Controls.Add(Me.Button5, 0, 5)
        Me.PanelButton.Controls.Add(Me.Button4, 0, 4)
        Me.PanelButton.Controls.Add(Me.Button3, 0, 3)
        Me.PanelButton.Controls.Add(Me.Button2, 0, 2)
        Me.PanelButton.Controls.Add(Me.Button1, 0, 1)
        Me.PanelButton.Controls.Add(Me.Button0, 0, 0)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelButton.Location = New System.Drawing.Point(0, 0)
        Me.PanelButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.RowCount = 18
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.555554!))
        Me.PanelButton.Size = New System.Drawing.Size(383, 711)
        Me.PanelButton.TabIndex = 52
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button17.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button17.BorderRadius = 15
        Me.Button17.BorderSize = 1
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.FlatAppearance.BorderSize = 0
        Me.Button17.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button17.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.Location = New System.Drawing.Point(4, 663)
        Me.Button17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button17.Name = "Button17"
        Me.Button17.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button17.Size = New System.Drawing.Size(375, 47)
        Me.Button17.TabIndex = 17
        Me.Button17.Text = "WavesButton1"
        Me.Button17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button16.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button16.BorderRadius = 15
        Me.Button16.BorderSize = 1
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.FlatAppearance.BorderSize = 0
        Me.Button16.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.Button16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button16.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.Location = New System.Drawing.Point(4, 624)
        Me.Button16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button16.Name = "Button16"
        Me.Button16.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button16.Size = New System.Drawing.Size(375, 38)
        Me.Button16.TabIndex = 16
        Me.Button16.Text = "WavesButton1"
        Me.Button16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button15.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button15.BorderRadius = 15
        Me.Button15.BorderSize = 1
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.FlatAppearance.BorderSize = 0
        Me.Button15.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.ForeColor = System.Drawing.Color.Black
        Me.Button15.Location = New System.Drawing.Point(4, 585)
        Me.Button15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button15.Name = "Button15"
        Me.Button15.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button15.Size = New System.Drawing.Size(375, 38)
        Me.Button15.TabIndex = 15
        Me.Button15.Text = "WavesButton1"
        Me.Button15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button14.BorderRadius = 15
        Me.Button14.BorderSize = 1
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.FlatAppearance.BorderSize = 0
        Me.Button14.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.ForeColor = System.Drawing.Color.Black
        Me.Button14.Location = New System.Drawing.Point(4, 546)
        Me.Button14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button14.Name = "Button14"
        Me.Button14.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button14.Size = New System.Drawing.Size(375, 38)
        Me.Button14.TabIndex = 14
        Me.Button14.Text = "WavesButton1"
        Me.Button14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button13.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button13.BorderRadius = 15
        Me.Button13.BorderSize = 1
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.FlatAppearance.BorderSize = 0
        Me.Button13.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.ForeColor = System.Drawing.Color.Black
        Me.Button13.Location = New System.Drawing.Point(4, 507)
        Me.Button13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button13.Name = "Button13"
        Me.Button13.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button13.Size = New System.Drawing.Size(375, 38)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "WavesButton1"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button12.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button12.BorderRadius = 15
        Me.Button12.BorderSize = 1
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.FlatAppearance.BorderSize = 0
        Me.Button12.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.Black
        Me.Button12.Location = New System.Drawing.Point(4, 468)
        Me.Button12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button12.Name = "Button12"
        Me.Button12.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button12.Size = New System.Drawing.Size(375, 38)
        Me.Button12.TabIndex = 12
        Me.Button12.Text = "WavesButton1"
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button11.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button11.BorderRadius = 15
        Me.Button11.BorderSize = 1
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.FlatAppearance.BorderSize = 0
        Me.Button11.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button11.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(4, 429)
        Me.Button11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button11.Name = "Button11"
        Me.Button11.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button11.Size = New System.Drawing.Size(375, 38)
        Me.Button11.TabIndex = 11
        Me.Button11.Text = "WavesButton1"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button10.BorderRadius = 15
        Me.Button10.BorderSize = 1
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.ForeColor = System.Drawing.Color.Black
        Me.Button10.Location = New System.Drawing.Point(4, 390)
        Me.Button10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button10.Name = "Button10"
        Me.Button10.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button10.Size = New System.Drawing.Size(375, 38)
        Me.Button10.TabIndex = 10
        Me.Button10.Text = "WavesButton1"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button9.BorderRadius = 15
        Me.Button9.BorderSize = 1
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Location = New System.Drawing.Point(4, 351)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button9.Name = "Button9"
        Me.Button9.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button9.Size = New System.Drawing.Size(375, 38)
        Me.Button9.TabIndex = 9
        Me.Button9.Text = "WavesButton1"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button8.BorderRadius = 15
        Me.Button8.BorderSize = 1
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(4, 312)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button8.Name = "Button8"
        Me.Button8.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button8.Size = New System.Drawing.Size(375, 38)
        Me.Button8.TabIndex = 8
        Me.Button8.Text = "WavesButton1"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button7.BorderRadius = 15
        Me.Button7.BorderSize = 1
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(4, 273)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button7.Name = "Button7"
        Me.Button7.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button7.Size = New System.Drawing.Size(375, 38)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = "WavesButton1"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button6.BorderRadius = 15
        Me.Button6.BorderSize = 1
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(4, 234)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button6.Name = "Button6"
        Me.Button6.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button6.Size = New System.Drawing.Size(375, 38)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "WavesButton1"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button5.BorderRadius = 15
        Me.Button5.BorderSize = 1
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(4, 195)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button5.Name = "Button5"
        Me.Button5.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button5.Size = New System.Drawing.Size(375, 38)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "WavesButton1"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button4.BorderRadius = 15
        Me.Button4.BorderSize = 1
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(4, 156)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button4.Name = "Button4"
        Me.Button4.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button4.Size = New System.Drawing.Size(375, 38)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "WavesButton1"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button3.BorderRadius = 15
        Me.Button3.BorderSize = 1
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(4, 117)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button3.Name = "Button3"
        Me.Button3.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button3.Size = New System.Drawing.Size(375, 38)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "WavesButton1"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button2.BorderRadius = 15
        Me.Button2.BorderSize = 1
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(4, 78)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button2.Size = New System.Drawing.Size(375, 38)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "WavesButton1"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.BorderRadius = 15
        Me.Button1.BorderSize = 1
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(4, 39)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button1.Size = New System.Drawing.Size(375, 38)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "WavesButton1"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button0
        '
        Me.Button0.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button0.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button0.BorderRadius = 15
        Me.Button0.BorderSize = 1
        Me.Button0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button0.FlatAppearance.BorderSize = 0
        Me.Button0.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AntiqueWhite
        Me.Button0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button0.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button0.ForeColor = System.Drawing.Color.Black
        Me.Button0.Location = New System.Drawing.Point(4, 0)
        Me.Button0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 1)
        Me.Button0.Name = "Button0"
        Me.Button0.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.Button0.Size = New System.Drawing.Size(375, 38)
        Me.Button0.TabIndex = 0
        Me.Button0.Text = "WavesButton1"
        Me.Button0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button0.UseVisualStyleBackColor = False
        '
        'ButtonsUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.PanelButton)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ButtonsUserControl"
        Me.Size = New System.Drawing.Size(383, 711)
        Me.PanelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelButton As TableLayoutPanel
    Friend WithEvents Button17 As WavesButton
    Friend WithEvents Button16 As WavesButton
    Friend WithEvents Button15 As WavesButton
    Friend WithEvents Button14 As WavesButton
    Friend WithEvents Button13 As WavesButton
    Friend WithEvents Button12 As WavesButton
    Friend WithEvents Button11 As WavesButton
    Friend WithEvents Button10 As WavesButton
    Friend WithEvents Button9 As WavesButton
    Friend WithEvents Button8 As WavesButton
    Friend WithEvents Button7 As WavesButton
    Friend WithEvents Button6 As WavesButton
    Friend WithEvents Button5 As WavesButton
    Friend WithEvents Button4 As WavesButton
    Friend WithEvents Button3 As WavesButton
    Friend WithEvents Button2 As WavesButton
    Friend WithEvents Button1 As WavesButton
    Friend WithEvents Button0 As WavesButton
End Class
