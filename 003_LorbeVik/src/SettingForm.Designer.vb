<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GalsaNo1 = New WavesControlsLib.WavesControls.GalsaNo()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GalsaNo3 = New WavesControlsLib.WavesControls.GalsaNo()
        Me.LblStatus = New WavesControlsLib.WavesControls.GalsaNo()
        Me.GalsaNo2 = New WavesControlsLib.WavesControls.GalsaNo()
        Me.CmbComPort = New System.Windows.Forms.ComboBox()
        Me.TbComOnOff = New WavesControlsLib.WavesControls.WavesToggleButton()
        Me.WavesPanel1 = New WavesControlsLib.WavesControls.WavesPanel()
        Me.BtnCancel = New WavesControlsLib.WavesControls.WavesButton()
        Me.BtnApply = New WavesControlsLib.WavesControls.WavesButton()
        Me.CmbBitRate = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.WavesPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GalsaNo1
        '
        Me.GalsaNo1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GalsaNo1.BackColor = System.Drawing.Color.White
        Me.GalsaNo1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo1.BorderRadius = 20
        Me.GalsaNo1.BorderSize = 0
        Me.GalsaNo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo1.Location = New System.Drawing.Point(4, 6)
        Me.GalsaNo1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GalsaNo1.MinimumSize = New System.Drawing.Size(13, 12)
        Me.GalsaNo1.Name = "GalsaNo1"
        Me.GalsaNo1.Size = New System.Drawing.Size(401, 49)
        Me.GalsaNo1.TabIndex = 0
        Me.GalsaNo1.Text = "Qty Import From COM Port :"
        Me.GalsaNo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GalsaNo3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblStatus, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GalsaNo2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GalsaNo1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbComPort, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TbComOnOff, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WavesPanel1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbBitRate, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(33, 14)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(609, 342)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GalsaNo3
        '
        Me.GalsaNo3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GalsaNo3.BackColor = System.Drawing.Color.White
        Me.GalsaNo3.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo3.BorderRadius = 20
        Me.GalsaNo3.BorderSize = 0
        Me.GalsaNo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo3.Location = New System.Drawing.Point(4, 130)
        Me.GalsaNo3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GalsaNo3.MinimumSize = New System.Drawing.Size(13, 12)
        Me.GalsaNo3.Name = "GalsaNo3"
        Me.GalsaNo3.Size = New System.Drawing.Size(401, 49)
        Me.GalsaNo3.TabIndex = 8
        Me.GalsaNo3.Text = "Bit Rate :"
        Me.GalsaNo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblStatus
        '
        Me.LblStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblStatus.BackColor = System.Drawing.Color.White
        Me.LblStatus.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.LblStatus.BorderRadius = 20
        Me.LblStatus.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.LblStatus, 2)
        Me.LblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.Location = New System.Drawing.Point(103, 192)
        Me.LblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblStatus.MinimumSize = New System.Drawing.Size(13, 12)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(403, 49)
        Me.LblStatus.TabIndex = 6
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GalsaNo2
        '
        Me.GalsaNo2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GalsaNo2.BackColor = System.Drawing.Color.White
        Me.GalsaNo2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo2.BorderRadius = 20
        Me.GalsaNo2.BorderSize = 0
        Me.GalsaNo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo2.Location = New System.Drawing.Point(4, 68)
        Me.GalsaNo2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GalsaNo2.MinimumSize = New System.Drawing.Size(13, 12)
        Me.GalsaNo2.Name = "GalsaNo2"
        Me.GalsaNo2.Size = New System.Drawing.Size(401, 49)
        Me.GalsaNo2.TabIndex = 1
        Me.GalsaNo2.Text = "COM Port :"
        Me.GalsaNo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbComPort
        '
        Me.CmbComPort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmbComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbComPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbComPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbComPort.FormattingEnabled = True
        Me.CmbComPort.Location = New System.Drawing.Point(413, 74)
        Me.CmbComPort.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbComPort.Name = "CmbComPort"
        Me.CmbComPort.Size = New System.Drawing.Size(176, 37)
        Me.CmbComPort.TabIndex = 1
        '
        'TbComOnOff
        '
        Me.TbComOnOff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TbComOnOff.Location = New System.Drawing.Point(413, 12)
        Me.TbComOnOff.Margin = New System.Windows.Forms.Padding(4)
        Me.TbComOnOff.MinimumSize = New System.Drawing.Size(60, 27)
        Me.TbComOnOff.Name = "TbComOnOff"
        Me.TbComOnOff.OffBackColor = System.Drawing.Color.Gray
        Me.TbComOnOff.OffToggleColor = System.Drawing.Color.Gainsboro
        Me.TbComOnOff.OnBackColor = System.Drawing.Color.Green
        Me.TbComOnOff.OnToggleColor = System.Drawing.Color.PaleGreen
        Me.TbComOnOff.Size = New System.Drawing.Size(97, 37)
        Me.TbComOnOff.TabIndex = 0
        Me.TbComOnOff.Text = "WavesToggleButton1"
        Me.TbComOnOff.UseVisualStyleBackColor = True
        '
        'WavesPanel1
        '
        Me.WavesPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 25
        Me.WavesPanel1.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.WavesPanel1, 2)
        Me.WavesPanel1.Controls.Add(Me.BtnCancel)
        Me.WavesPanel1.Controls.Add(Me.BtnApply)
        Me.WavesPanel1.ForeColor = System.Drawing.Color.White
        Me.WavesPanel1.Location = New System.Drawing.Point(106, 265)
        Me.WavesPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(67, 25)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Size = New System.Drawing.Size(397, 60)
        Me.WavesPanel1.TabIndex = 5
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnCancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnCancel.BorderRadius = 25
        Me.BtnCancel.BorderSize = 0
        Me.BtnCancel.FlatAppearance.BorderSize = 0
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.White
        Me.BtnCancel.Location = New System.Drawing.Point(213, 5)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(156, 49)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'BtnApply
        '
        Me.BtnApply.BackColor = System.Drawing.Color.Green
        Me.BtnApply.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnApply.BorderRadius = 25
        Me.BtnApply.BorderSize = 0
        Me.BtnApply.FlatAppearance.BorderSize = 0
        Me.BtnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnApply.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnApply.ForeColor = System.Drawing.Color.White
        Me.BtnApply.Location = New System.Drawing.Point(28, 5)
        Me.BtnApply.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(156, 49)
        Me.BtnApply.TabIndex = 0
        Me.BtnApply.Text = "Apply"
        Me.BtnApply.UseVisualStyleBackColor = False
        '
        'CmbBitRate
        '
        Me.CmbBitRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CmbBitRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBitRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbBitRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBitRate.FormattingEnabled = True
        Me.CmbBitRate.Items.AddRange(New Object() {"9600", "2400", "4800", "19200", "38400"})
        Me.CmbBitRate.Location = New System.Drawing.Point(413, 136)
        Me.CmbBitRate.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbBitRate.Name = "CmbBitRate"
        Me.CmbBitRate.Size = New System.Drawing.Size(176, 37)
        Me.CmbBitRate.TabIndex = 2
        '
        'SettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(678, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.WavesPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GalsaNo1 As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GalsaNo2 As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents CmbComPort As ComboBox
    Friend WithEvents TbComOnOff As WavesControlsLib.WavesControls.WavesToggleButton
    Friend WithEvents BtnApply As WavesControlsLib.WavesControls.WavesButton
    Friend WithEvents WavesPanel1 As WavesControlsLib.WavesControls.WavesPanel
    Friend WithEvents BtnCancel As WavesControlsLib.WavesControls.WavesButton
    Friend WithEvents LblStatus As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents GalsaNo3 As WavesControlsLib.WavesControls.GalsaNo
    Friend WithEvents CmbBitRate As ComboBox
End Class
