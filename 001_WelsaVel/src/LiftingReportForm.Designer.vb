<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LiftingReportForm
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
        Me.TitleBar1 = New WelsaVel.TitleBar()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DateFromToUserControl1 = New WelsaVel.DateFromToUserControl()
        Me.BtnSelectBranch = New WelsaVel.WavesButton()
        Me.BtnShowReport = New WelsaVel.WavesButton()
        Me.MainContainer = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.MainContainer, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1024, 813)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.MediumSlateBlue
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(1024, 40)
        Me.TitleBar1.TabIndex = 0
        Me.TitleBar1.TitleText = "LIFTING REPORT"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 570.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DateFromToUserControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtnSelectBranch, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtnShowReport, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 40)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1024, 50)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'DateFromToUserControl1
        '
        Me.DateFromToUserControl1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DateFromToUserControl1.BackColor = System.Drawing.Color.White
        Me.DateFromToUserControl1.Location = New System.Drawing.Point(0, 0)
        Me.DateFromToUserControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.DateFromToUserControl1.MinimumSize = New System.Drawing.Size(570, 50)
        Me.DateFromToUserControl1.Name = "DateFromToUserControl1"
        Me.DateFromToUserControl1.Padding = New System.Windows.Forms.Padding(10, 2, 10, 2)
        Me.DateFromToUserControl1.Size = New System.Drawing.Size(570, 50)
        Me.DateFromToUserControl1.TabIndex = 0
        '
        'BtnSelectBranch
        '
        Me.BtnSelectBranch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnSelectBranch.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnSelectBranch.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnSelectBranch.BorderRadius = 20
        Me.BtnSelectBranch.BorderSize = 0
        Me.BtnSelectBranch.FlatAppearance.BorderSize = 0
        Me.BtnSelectBranch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSelectBranch.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSelectBranch.ForeColor = System.Drawing.Color.White
        Me.BtnSelectBranch.Location = New System.Drawing.Point(927, 3)
        Me.BtnSelectBranch.Name = "BtnSelectBranch"
        Me.BtnSelectBranch.Size = New System.Drawing.Size(94, 44)
        Me.BtnSelectBranch.TabIndex = 1
        Me.BtnSelectBranch.Text = "Select Branch"
        Me.BtnSelectBranch.UseVisualStyleBackColor = False
        '
        'BtnShowReport
        '
        Me.BtnShowReport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnShowReport.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnShowReport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnShowReport.BorderRadius = 20
        Me.BtnShowReport.BorderSize = 0
        Me.BtnShowReport.FlatAppearance.BorderSize = 0
        Me.BtnShowReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnShowReport.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnShowReport.ForeColor = System.Drawing.Color.White
        Me.BtnShowReport.Location = New System.Drawing.Point(827, 3)
        Me.BtnShowReport.Name = "BtnShowReport"
        Me.BtnShowReport.Size = New System.Drawing.Size(94, 44)
        Me.BtnShowReport.TabIndex = 2
        Me.BtnShowReport.Text = "Show Report"
        Me.BtnShowReport.UseVisualStyleBackColor = False
        '
        'MainContainer
        '
        Me.MainContainer.AutoScroll = True
        Me.MainContainer.BackColor = System.Drawing.SystemColors.Control
        Me.MainContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainContainer.Location = New System.Drawing.Point(0, 90)
        Me.MainContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.MainContainer.Name = "MainContainer"
        Me.MainContainer.Size = New System.Drawing.Size(1024, 723)
        Me.MainContainer.TabIndex = 2
        Me.MainContainer.WrapContents = False
        '
        'LiftingReportForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 813)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LiftingReportForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TitleBar1 As TitleBar
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DateFromToUserControl1 As DateFromToUserControl
    Friend WithEvents BtnSelectBranch As WavesButton
    Friend WithEvents BtnShowReport As WavesButton
    Friend WithEvents MainContainer As FlowLayoutPanel
End Class
