<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MisAnalysisUserControl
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TlMis = New System.Windows.Forms.TableLayoutPanel()
        Me.DGV_MIS = New System.Windows.Forms.DataGridView()
        Me.PanelMisExport = New WavesPanel()
        Me.SearchMIS = New SearchUserControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnMisExport = New WavesButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GalsaNo2 = New GalsaNo()
        Me.BtnSetings = New WavesButton()
        Me.FlMisMenu = New System.Windows.Forms.FlowLayoutPanel()
        Me.TlMis.SuspendLayout()
        CType(Me.DGV_MIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMisExport.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlMis
        '
        Me.TlMis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TlMis.ColumnCount = 2
        Me.TlMis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 533.0!))
        Me.TlMis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlMis.Controls.Add(Me.DGV_MIS, 1, 1)
        Me.TlMis.Controls.Add(Me.PanelMisExport, 1, 0)
        Me.TlMis.Controls.Add(Me.Panel3, 0, 0)
        Me.TlMis.Controls.Add(Me.FlMisMenu, 0, 1)
        Me.TlMis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlMis.Location = New System.Drawing.Point(0, 0)
        Me.TlMis.Margin = New System.Windows.Forms.Padding(4)
        Me.TlMis.Name = "TlMis"
        Me.TlMis.RowCount = 2
        Me.TlMis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TlMis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlMis.Size = New System.Drawing.Size(1336, 618)
        Me.TlMis.TabIndex = 2
        '
        'DGV_MIS
        '
        Me.DGV_MIS.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DGV_MIS.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.DarkMagenta
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.DarkMagenta
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MIS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_MIS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MIS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_MIS.Location = New System.Drawing.Point(533, 62)
        Me.DGV_MIS.Margin = New System.Windows.Forms.Padding(0)
        Me.DGV_MIS.Name = "DGV_MIS"
        Me.DGV_MIS.RowHeadersWidth = 51
        Me.DGV_MIS.RowTemplate.Height = 24
        Me.DGV_MIS.Size = New System.Drawing.Size(803, 556)
        Me.DGV_MIS.TabIndex = 1
        '
        'PanelMisExport
        '
        Me.PanelMisExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelMisExport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.PanelMisExport.BorderRadius = 25
        Me.PanelMisExport.BorderSize = 0
        Me.PanelMisExport.Controls.Add(Me.SearchMIS)
        Me.PanelMisExport.Controls.Add(Me.Panel2)
        Me.PanelMisExport.Controls.Add(Me.BtnMisExport)
        Me.PanelMisExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMisExport.Location = New System.Drawing.Point(533, 0)
        Me.PanelMisExport.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelMisExport.MinimumSize = New System.Drawing.Size(67, 37)
        Me.PanelMisExport.Name = "PanelMisExport"
        Me.PanelMisExport.Size = New System.Drawing.Size(803, 62)
        Me.PanelMisExport.TabIndex = 2
        Me.PanelMisExport.Visible = False
        '
        'SearchMIS
        '
        Me.SearchMIS.ForeColor = System.Drawing.Color.White
        Me.SearchMIS.Location = New System.Drawing.Point(17, 9)
        Me.SearchMIS.Margin = New System.Windows.Forms.Padding(4)
        Me.SearchMIS.Name = "SearchMIS"
        Me.SearchMIS.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SearchMIS.Size = New System.Drawing.Size(508, 44)
        Me.SearchMIS.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(803, 1)
        Me.Panel2.TabIndex = 2
        '
        'BtnMisExport
        '
        Me.BtnMisExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnMisExport.BackColor = System.Drawing.Color.LightGray
        Me.BtnMisExport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnMisExport.BorderRadius = 20
        Me.BtnMisExport.BorderSize = 0
        Me.BtnMisExport.FlatAppearance.BorderSize = 0
        Me.BtnMisExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMisExport.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMisExport.ForeColor = System.Drawing.Color.Black
        Me.BtnMisExport.Location = New System.Drawing.Point(603, 11)
        Me.BtnMisExport.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnMisExport.Name = "BtnMisExport"
        Me.BtnMisExport.Size = New System.Drawing.Size(184, 41)
        Me.BtnMisExport.TabIndex = 0
        Me.BtnMisExport.Text = "Export to EXCEL"
        Me.BtnMisExport.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GalsaNo2)
        Me.Panel3.Controls.Add(Me.BtnSetings)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(533, 62)
        Me.Panel3.TabIndex = 3
        '
        'GalsaNo2
        '
        Me.GalsaNo2.BackColor = System.Drawing.Color.LightGray
        Me.GalsaNo2.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.GalsaNo2.BorderRadius = 25
        Me.GalsaNo2.BorderSize = 0
        Me.GalsaNo2.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalsaNo2.Location = New System.Drawing.Point(11, 6)
        Me.GalsaNo2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.GalsaNo2.MinimumSize = New System.Drawing.Size(13, 12)
        Me.GalsaNo2.Name = "GalsaNo2"
        Me.GalsaNo2.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.GalsaNo2.Size = New System.Drawing.Size(269, 46)
        Me.GalsaNo2.TabIndex = 1
        Me.GalsaNo2.Text = "MIS Analysis"
        Me.GalsaNo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnSetings
        '
        Me.BtnSetings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSetings.BackColor = System.Drawing.Color.Transparent
        Me.BtnSetings.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnSetings.BorderRadius = 20
        Me.BtnSetings.BorderSize = 0
        Me.BtnSetings.FlatAppearance.BorderSize = 0
        Me.BtnSetings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.BtnSetings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSetings.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.BtnSetings.ForeColor = System.Drawing.Color.White
        Me.BtnSetings.Image = My.Resources.Resources.Settings_gray_30
        Me.BtnSetings.Location = New System.Drawing.Point(471, 6)
        Me.BtnSetings.Margin = New System.Windows.Forms.Padding(460, 4, 4, 4)
        Me.BtnSetings.Name = "BtnSetings"
        Me.BtnSetings.Size = New System.Drawing.Size(53, 49)
        Me.BtnSetings.TabIndex = 0
        Me.BtnSetings.UseVisualStyleBackColor = False
        '
        'FlMisMenu
        '
        Me.FlMisMenu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlMisMenu.AutoScroll = True
        Me.FlMisMenu.Location = New System.Drawing.Point(0, 62)
        Me.FlMisMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.FlMisMenu.Name = "FlMisMenu"
        Me.FlMisMenu.Padding = New System.Windows.Forms.Padding(0, 0, 13, 0)
        Me.FlMisMenu.Size = New System.Drawing.Size(533, 556)
        Me.FlMisMenu.TabIndex = 0
        '
        'MisAnalysisUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TlMis)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MisAnalysisUserControl"
        Me.Size = New System.Drawing.Size(1336, 618)
        Me.TlMis.ResumeLayout(False)
        CType(Me.DGV_MIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMisExport.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TlMis As Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As Windows.Forms.Panel
    Friend WithEvents GalsaNo2 As GalsaNo
    Friend WithEvents BtnSetings As WavesButton
    Friend WithEvents FlMisMenu As Windows.Forms.FlowLayoutPanel
    Friend WithEvents DGV_MIS As Windows.Forms.DataGridView
    Friend WithEvents PanelMisExport As WavesPanel
    Friend WithEvents SearchMIS As SearchUserControl
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents BtnMisExport As WavesButton
End Class
