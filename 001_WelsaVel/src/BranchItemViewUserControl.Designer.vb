<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BranchItemViewUserControl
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
        Me.WavesPanel1 = New WavesPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Container = New System.Windows.Forms.FlowLayoutPanel()
        Me.TitleBar1 = New WelsaVel.TitleBar()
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
        Me.WavesPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.WavesPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WavesPanel1.Location = New System.Drawing.Point(0, 0)
        Me.WavesPanel1.MinimumSize = New System.Drawing.Size(50, 20)
        Me.WavesPanel1.Name = "WavesPanel1"
        Me.WavesPanel1.Padding = New System.Windows.Forms.Padding(7, 10, 7, 10)
        Me.WavesPanel1.Size = New System.Drawing.Size(578, 978)
        Me.WavesPanel1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Container, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TitleBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(564, 958)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Container
        '
        Me.Container.AutoScroll = True
        Me.Container.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Container.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.Container.Location = New System.Drawing.Point(0, 40)
        Me.Container.Margin = New System.Windows.Forms.Padding(0)
        Me.Container.Name = "Container"
        Me.Container.Size = New System.Drawing.Size(564, 918)
        Me.Container.TabIndex = 0
        Me.Container.WrapContents = False
        '
        'TitleBar1
        '
        Me.TitleBar1.BackColor = System.Drawing.Color.DimGray
        Me.TitleBar1.CloseBtnColor = System.Drawing.Color.MediumSlateBlue
        Me.TitleBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBar1.ForeColor = System.Drawing.Color.White
        Me.TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.TitleBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleBar1.Name = "TitleBar1"
        Me.TitleBar1.Size = New System.Drawing.Size(564, 40)
        Me.TitleBar1.TabIndex = 1
        Me.TitleBar1.TitleText = "Title Text"
        '
        'BranchItemViewUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.WavesPanel1)
        Me.Name = "BranchItemViewUserControl"
        Me.Size = New System.Drawing.Size(578, 978)
        Me.WavesPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Container As FlowLayoutPanel
    Friend WithEvents WavesPanel1 As WavesPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TitleBar1 As TitleBar
End Class
