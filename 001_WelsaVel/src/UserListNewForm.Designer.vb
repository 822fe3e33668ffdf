<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserListNewForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SearchUserControl1 = New WelsaVel.SearchUserControl()
        Me.WavesButton2 = New WavesControlsLib.WavesButton()
        Me.WavesButton1 = New WavesControlsLib.WavesButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WavesButton3 = New WavesControlsLib.WavesButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(828, 548)
        Me.TableLayoutPanel1.TabIndex = 55
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.SearchUserControl1)
        Me.Panel2.Controls.Add(Me.WavesButton2)
        Me.Panel2.Controls.Add(Me.WavesButton1)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(828, 508)
        Me.Panel2.TabIndex = 42
        '
        'SearchUserControl1
        '
        Me.SearchUserControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchUserControl1.ForeColor = System.Drawing.Color.White
        Me.SearchUserControl1.Location = New System.Drawing.Point(8, 3)
        Me.SearchUserControl1.Name = "SearchUserControl1"
        Me.SearchUserControl1.Padding = New System.Windows.Forms.Padding(2)
        Me.SearchUserControl1.Size = New System.Drawing.Size(577, 48)
        Me.SearchUserControl1.TabIndex = 10
        '
        'WavesButton2
        '
        Me.WavesButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesButton2.BackColor = System.Drawing.Color.DarkTurquoise
        Me.WavesButton2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesButton2.BorderRadius = 20
        Me.WavesButton2.BorderSize = 0
        Me.WavesButton2.FlatAppearance.BorderSize = 0
        Me.WavesButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WavesButton2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WavesButton2.ForeColor = System.Drawing.Color.White
        Me.WavesButton2.Image = My.Resources.Resources.addPlus20
        Me.WavesButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.WavesButton2.Location = New System.Drawing.Point(598, 6)
        Me.WavesButton2.Name = "WavesButton2"
        Me.WavesButton2.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.WavesButton2.Size = New System.Drawing.Size(102, 43)
        Me.WavesButton2.TabIndex = 9
        Me.WavesButton2.Text = "Group"
        Me.WavesButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.WavesButton2.UseVisualStyleBackColor = False
        '
        'WavesButton1
        '
        Me.WavesButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WavesButton1.BackColor = System.Drawing.Color.DodgerBlue
        Me.WavesButton1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesButton1.BorderRadius = 20
        Me.WavesButton1.BorderSize = 0
        Me.WavesButton1.FlatAppearance.BorderSize = 0
        Me.WavesButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WavesButton1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WavesButton1.ForeColor = System.Drawing.Color.White
        Me.WavesButton1.Image = My.Resources.Resources.addPlus20
        Me.WavesButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.WavesButton1.Location = New System.Drawing.Point(714, 6)
        Me.WavesButton1.Name = "WavesButton1"
        Me.WavesButton1.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.WavesButton1.Size = New System.Drawing.Size(102, 43)
        Me.WavesButton1.TabIndex = 8
        Me.WavesButton1.Text = "User"
        Me.WavesButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.WavesButton1.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 54)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(812, 447)
        Me.FlowLayoutPanel1.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(828, 40)
        Me.Panel1.TabIndex = 42
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WavesButton3, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(826, 38)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(786, 40)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "OPERATOR LIST"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WavesButton3
        '
        Me.WavesButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WavesButton3.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesButton3.BorderRadius = 20
        Me.WavesButton3.BorderSize = 0
        Me.WavesButton3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesButton3.FlatAppearance.BorderSize = 0
        Me.WavesButton3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Red
        Me.WavesButton3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Red
        Me.WavesButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WavesButton3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WavesButton3.ForeColor = System.Drawing.Color.White
        Me.WavesButton3.Location = New System.Drawing.Point(786, 0)
        Me.WavesButton3.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.WavesButton3.Name = "WavesButton3"
        Me.WavesButton3.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.WavesButton3.Size = New System.Drawing.Size(37, 40)
        Me.WavesButton3.TabIndex = 6
        Me.WavesButton3.Text = "X"
        Me.WavesButton3.UseVisualStyleBackColor = False
        '
        'UserListNewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(828, 548)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "UserListNewForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Public WithEvents Label1 As Label
    Friend WithEvents WavesButton1 As WavesControlsLib.WavesButton
    Friend WithEvents WavesButton2 As WavesControlsLib.WavesButton
    Friend WithEvents SearchUserControl1 As WelsaVel.SearchUserControl
    Friend WithEvents WavesButton3 As WavesControlsLib.WavesButton
End Class
