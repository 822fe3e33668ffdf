<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BranchViewUserControl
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WavesPanel1 = New WelsaVel.WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblPeriod = New System.Windows.Forms.Label()
        Me.LblLedger = New System.Windows.Forms.Label()
        Me.LblBranch = New System.Windows.Forms.Label()
        Me.lblRefresh = New System.Windows.Forms.Label()
        Me.Container = New System.Windows.Forms.FlowLayoutPanel()
        Me.LblCompanyName = New System.Windows.Forms.Label()
        Me.BtnExport = New WelsaVel.WavesButton()
        Me.WavesPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WavesPanel1
        '
        Me.WavesPanel1.BackColor = System.Drawing.Color.White
        Me.WavesPanel1.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.WavesPanel1.BorderRadius = 25
        Me.WavesPanel1.BorderSize = 0
        Me.WavesPanel1.Controls.Add(Me.BtnExport)
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(5, 5)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(7, 10, 7, 10)
        Me.WavesPanel1.Size = New System.Drawing.Size(590, 901)
        Me.WavesPanel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblPeriod, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LblLedger, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBranch, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRefresh, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Container, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCompanyName, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(576, 881)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LblPeriod
        '
        Me.LblPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPeriod.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPeriod.Location = New System.Drawing.Point(3, 90)
        Me.LblPeriod.Name = "LblPeriod"
        Me.LblPeriod.Size = New System.Drawing.Size(570, 25)
        Me.LblPeriod.TabIndex = 5
        Me.LblPeriod.Text = "Period"
        Me.LblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLedger
        '
        Me.LblLedger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblLedger.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLedger.Location = New System.Drawing.Point(3, 65)
        Me.LblLedger.Name = "LblLedger"
        Me.LblLedger.Size = New System.Drawing.Size(570, 25)
        Me.LblLedger.TabIndex = 4
        Me.LblLedger.Text = "Ledger"
        Me.LblLedger.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBranch
        '
        Me.LblBranch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblBranch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBranch.Location = New System.Drawing.Point(3, 40)
        Me.LblBranch.Name = "LblBranch"
        Me.LblBranch.Size = New System.Drawing.Size(570, 25)
        Me.LblBranch.TabIndex = 3
        Me.LblBranch.Text = "Branch"
        Me.LblBranch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRefresh
        '
        Me.lblRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRefresh.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefresh.Location = New System.Drawing.Point(3, 0)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(570, 15)
        Me.lblRefresh.TabIndex = 2
        Me.lblRefresh.Text = "Last Refresh"
        Me.lblRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Container
        '
        Me.Container.AutoScroll = True
        Me.Container.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Container.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.Container.Location = New System.Drawing.Point(0, 115)
        Me.Container.Margin = New System.Windows.Forms.Padding(0)
        Me.Container.Name = "Container"
        Me.Container.Size = New System.Drawing.Size(576, 766)
        Me.Container.TabIndex = 0
        Me.Container.WrapContents = False
        '
        'LblCompanyName
        '
        Me.LblCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCompanyName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCompanyName.Location = New System.Drawing.Point(3, 15)
        Me.LblCompanyName.Name = "LblCompanyName"
        Me.LblCompanyName.Size = New System.Drawing.Size(570, 25)
        Me.LblCompanyName.TabIndex = 1
        Me.LblCompanyName.Text = "Company"
        Me.LblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnExport
        '
        Me.BtnExport.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.BtnExport.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnExport.BorderRadius = 20
        Me.BtnExport.BorderSize = 0
        Me.BtnExport.FlatAppearance.BorderSize = 0
        Me.BtnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExport.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExport.ForeColor = System.Drawing.Color.White
        Me.BtnExport.Location = New System.Drawing.Point(13, 5)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(136, 25)
        Me.BtnExport.TabIndex = 1
        Me.BtnExport.Text = "EXPORT"
        Me.BtnExport.UseVisualStyleBackColor = False
        '
        'BranchViewUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.WavesPanel1)
        Me.Name = "BranchViewUserControl"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(600, 911)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WavesPanel1 As WelsaVel.WavesPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Container As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LblCompanyName As Label
    Friend WithEvents LblPeriod As System.Windows.Forms.Label
    Friend WithEvents LblLedger As System.Windows.Forms.Label
    Friend WithEvents LblBranch As System.Windows.Forms.Label
    Friend WithEvents lblRefresh As System.Windows.Forms.Label
    Friend WithEvents BtnExport As WelsaVel.WavesButton
End Class
