<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WhatsAppSetupsForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.TitleBar1 = New WelsaVel.TitleBar()
        Me.BtnTemplates = New WelsaVel.WavesButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DGV, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BtnTemplates, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(830, 577)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Location = New System.Drawing.Point(3, 43)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.RowTemplate.Height = 24
        Me.DGV.Size = New System.Drawing.Size(824, 481)
        Me.DGV.TabIndex = 1
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(830, 40)
        Me.TitleBar1.TabIndex = 0
        Me.TitleBar1.TitleText = "WHATS APP TEMPLATES"
        '
        'BtnTemplates
        '
        Me.BtnTemplates.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnTemplates.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnTemplates.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnTemplates.BorderRadius = 20
        Me.BtnTemplates.BorderSize = 0
        Me.BtnTemplates.FlatAppearance.BorderSize = 0
        Me.BtnTemplates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTemplates.Font = New System.Drawing.Font("Calibri", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTemplates.ForeColor = System.Drawing.Color.White
        Me.BtnTemplates.Location = New System.Drawing.Point(312, 530)
        Me.BtnTemplates.Name = "BtnTemplates"
        Me.BtnTemplates.Size = New System.Drawing.Size(206, 44)
        Me.BtnTemplates.TabIndex = 2
        Me.BtnTemplates.Text = "Templates (F2)"
        Me.BtnTemplates.UseVisualStyleBackColor = False
        '
        'WhatsAppSetupsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(830, 577)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WhatsAppSetupsForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TitleBar1 As TitleBar
    Friend WithEvents DGV As DataGridView
    Friend WithEvents BtnTemplates As WavesButton
End Class
