<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QtyRateChangeUC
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
        Me.GalsaNo2 = New GalsaNo()
        Me.TxtRate = New System.Windows.Forms.TextBox()
        Me.TxtQty = New System.Windows.Forms.TextBox()
        Me.TitleBar1 = New TitleBar()
        Me.BtnChange = New WavesButton()
        Me.GalsaNo1 = New GalsaNo()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GalsaNo2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtRate, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtQty, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnChange, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GalsaNo1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(611, 239)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GalsaNo2
        '
        Me.GalsaNo2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GalsaNo2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo2.BorderRadius = 40
        Me.GalsaNo2.BorderSize = 0
        Me.GalsaNo2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo2.Location = New System.Drawing.Point(168, 109)
        Me.GalsaNo2.MinimumSize = New System.Drawing.Size(10, 10)
        Me.GalsaNo2.Name = "GalsaNo2"
        Me.GalsaNo2.Size = New System.Drawing.Size(134, 41)
        Me.GalsaNo2.TabIndex = 12
        Me.GalsaNo2.Text = "Rate :"
        Me.GalsaNo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtRate
        '
        Me.TxtRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRate.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRate.Location = New System.Drawing.Point(309, 107)
        Me.TxtRate.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRate.Name = "TxtRate"
        Me.TxtRate.Size = New System.Drawing.Size(136, 46)
        Me.TxtRate.TabIndex = 1
        Me.TxtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtQty
        '
        Me.TxtQty.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TxtQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtQty.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtQty.Location = New System.Drawing.Point(309, 47)
        Me.TxtQty.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtQty.Name = "TxtQty"
        Me.TxtQty.Size = New System.Drawing.Size(136, 46)
        Me.TxtQty.TabIndex = 0
        Me.TxtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.MediumSlateBlue
        Me.TableLayoutPanel1.SetColumnSpan(Me.TitleBar1, 2)
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(611, 40)
        Me.TitleBar1.TabIndex = 0
        Me.TitleBar1.TitleText = "CHANGE"
        '
        'BtnChange
        '
        Me.BtnChange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnChange.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnChange.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnChange.BorderRadius = 20
        Me.BtnChange.BorderSize = 0
        Me.TableLayoutPanel1.SetColumnSpan(Me.BtnChange, 2)
        Me.BtnChange.FlatAppearance.BorderSize = 0
        Me.BtnChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChange.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnChange.ForeColor = System.Drawing.Color.White
        Me.BtnChange.Location = New System.Drawing.Point(218, 171)
        Me.BtnChange.Name = "BtnChange"
        Me.BtnChange.Size = New System.Drawing.Size(174, 56)
        Me.BtnChange.TabIndex = 2
        Me.BtnChange.Text = "Change"
        Me.BtnChange.UseVisualStyleBackColor = False
        '
        'GalsaNo1
        '
        Me.GalsaNo1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GalsaNo1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo1.BorderRadius = 40
        Me.GalsaNo1.BorderSize = 0
        Me.GalsaNo1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo1.Location = New System.Drawing.Point(168, 49)
        Me.GalsaNo1.MinimumSize = New System.Drawing.Size(10, 10)
        Me.GalsaNo1.Name = "GalsaNo1"
        Me.GalsaNo1.Size = New System.Drawing.Size(134, 41)
        Me.GalsaNo1.TabIndex = 11
        Me.GalsaNo1.Text = "Qty :"
        Me.GalsaNo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'QtyRateChangeUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "QtyRateChangeUC"
        Me.Size = New System.Drawing.Size(611, 239)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TitleBar1 As TitleBar
    Friend WithEvents TxtRate As TextBox
    Friend WithEvents TxtQty As TextBox
    Friend WithEvents BtnChange As WavesButton
    Friend WithEvents GalsaNo2 As GalsaNo
    Friend WithEvents GalsaNo1 As GalsaNo
End Class
