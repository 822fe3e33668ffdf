<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TempForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.TLMain = New System.Windows.Forms.TableLayoutPanel()
        Me.ListPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.HintTextBox2 = New WelsaVel.HintTextBox()
        Me.HintTextBox1 = New WelsaVel.HintTextBox()
        Me.TLMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLMain
        '
        Me.TLMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLMain.ColumnCount = 2
        Me.TLMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TLMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLMain.Controls.Add(Me.ListPanel, 1, 0)
        Me.TLMain.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TLMain.Location = New System.Drawing.Point(0, 63)
        Me.TLMain.Name = "TLMain"
        Me.TLMain.RowCount = 1
        Me.TLMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLMain.Size = New System.Drawing.Size(1128, 637)
        Me.TLMain.TabIndex = 0
        '
        'ListPanel
        '
        Me.ListPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListPanel.AutoScroll = True
        Me.ListPanel.ColumnCount = 4
        Me.ListPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ListPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ListPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ListPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ListPanel.Location = New System.Drawing.Point(253, 3)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.RowCount = 1
        Me.ListPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ListPanel.Size = New System.Drawing.Size(872, 631)
        Me.ListPanel.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(244, 631)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.HintTextBox2)
        Me.Panel1.Controls.Add(Me.HintTextBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 525)
        Me.Panel1.TabIndex = 0
        '
        'HintTextBox2
        '
        Me.HintTextBox2.BackColor = System.Drawing.Color.White
        Me.HintTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HintTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintTextBox2.ForeColor = System.Drawing.Color.Gray
        Me.HintTextBox2.HintText = "City"
        Me.HintTextBox2.Location = New System.Drawing.Point(33, 191)
        Me.HintTextBox2.Name = "HintTextBox2"
        Me.HintTextBox2.Size = New System.Drawing.Size(179, 34)
        Me.HintTextBox2.TabIndex = 0
        Me.HintTextBox2.Text = "City"
        '
        'HintTextBox1
        '
        Me.HintTextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HintTextBox1.BackColor = System.Drawing.Color.White
        Me.HintTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HintTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintTextBox1.ForeColor = System.Drawing.Color.Gray
        Me.HintTextBox1.HintText = "NAME"
        Me.HintTextBox1.Location = New System.Drawing.Point(33, 77)
        Me.HintTextBox1.Name = "HintTextBox1"
        Me.HintTextBox1.Size = New System.Drawing.Size(179, 38)
        Me.HintTextBox1.TabIndex = 0
        Me.HintTextBox1.Text = "Name"
        '
        'TempForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1130, 700)
        Me.Controls.Add(Me.TLMain)
        Me.Name = "TempForm"
        Me.Text = "TempForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TLMain.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TLMain As TableLayoutPanel
    Friend WithEvents ListPanel As TableLayoutPanel
    Friend WithEvents HintTextBox1 As HintTextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents HintTextBox2 As HintTextBox
End Class
