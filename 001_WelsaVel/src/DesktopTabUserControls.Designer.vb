<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesktopTabUserControls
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
        Me.TblLogos = New System.Windows.Forms.TableLayoutPanel()
        Me.PbLine = New System.Windows.Forms.PictureBox()
        Me.PbDesktop = New System.Windows.Forms.PictureBox()
        Me.PbShare = New System.Windows.Forms.PictureBox()
        Me.PbTilesNew = New System.Windows.Forms.PictureBox()
        Me.PbBackup = New System.Windows.Forms.PictureBox()
        Me.PbGraph = New System.Windows.Forms.PictureBox()
        Me.PbDebtor = New System.Windows.Forms.PictureBox()
        Me.PbMoving = New System.Windows.Forms.PictureBox()
        Me.PbNumberSummary = New System.Windows.Forms.PictureBox()
        Me.TblLogos.SuspendLayout()
        CType(Me.PbLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbDesktop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbTilesNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbDebtor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbMoving, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbNumberSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TblLogos
        '
        Me.TblLogos.BackgroundImage = My.Resources.Resources.Grey_Top
        Me.TblLogos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TblLogos.ColumnCount = 8
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TblLogos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TblLogos.Controls.Add(Me.PbLine, 1, 0)
        Me.TblLogos.Controls.Add(Me.PbDesktop, 1, 1)
        Me.TblLogos.Controls.Add(Me.PbShare, 0, 1)
        Me.TblLogos.Controls.Add(Me.PbTilesNew, 6, 1)
        Me.TblLogos.Controls.Add(Me.PbBackup, 7, 1)
        Me.TblLogos.Controls.Add(Me.PbGraph, 2, 1)
        Me.TblLogos.Controls.Add(Me.PbDebtor, 3, 1)
        Me.TblLogos.Controls.Add(Me.PbMoving, 4, 1)
        Me.TblLogos.Controls.Add(Me.PbNumberSummary, 5, 1)
        Me.TblLogos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblLogos.Location = New System.Drawing.Point(0, 0)
        Me.TblLogos.Margin = New System.Windows.Forms.Padding(0)
        Me.TblLogos.Name = "TblLogos"
        Me.TblLogos.RowCount = 2
        Me.TblLogos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TblLogos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TblLogos.Size = New System.Drawing.Size(1101, 54)
        Me.TblLogos.TabIndex = 9
        '
        'PbLine
        '
        Me.PbLine.BackColor = System.Drawing.Color.Red
        Me.PbLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbLine.Location = New System.Drawing.Point(151, 0)
        Me.PbLine.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PbLine.Name = "PbLine"
        Me.PbLine.Size = New System.Drawing.Size(133, 5)
        Me.PbLine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbLine.TabIndex = 8
        Me.PbLine.TabStop = False
        '
        'PbDesktop
        '
        Me.PbDesktop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbDesktop.BackColor = System.Drawing.Color.Transparent
        Me.PbDesktop.Image = My.Resources.Resources.monitor_60px
        Me.PbDesktop.Location = New System.Drawing.Point(184, 10)
        Me.PbDesktop.Margin = New System.Windows.Forms.Padding(0)
        Me.PbDesktop.Name = "PbDesktop"
        Me.PbDesktop.Size = New System.Drawing.Size(67, 44)
        Me.PbDesktop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbDesktop.TabIndex = 0
        Me.PbDesktop.TabStop = False
        '
        'PbShare
        '
        Me.PbShare.BackColor = System.Drawing.Color.Transparent
        Me.PbShare.Image = My.Resources.Resources.share_60px
        Me.PbShare.Location = New System.Drawing.Point(4, 14)
        Me.PbShare.Margin = New System.Windows.Forms.Padding(4)
        Me.PbShare.Name = "PbShare"
        Me.PbShare.Size = New System.Drawing.Size(50, 36)
        Me.PbShare.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbShare.TabIndex = 6
        Me.PbShare.TabStop = False
        '
        'PbTilesNew
        '
        Me.PbTilesNew.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbTilesNew.BackColor = System.Drawing.Color.Transparent
        Me.PbTilesNew.Image = My.Resources.Resources.tilesnew
        Me.PbTilesNew.Location = New System.Drawing.Point(849, 10)
        Me.PbTilesNew.Margin = New System.Windows.Forms.Padding(0)
        Me.PbTilesNew.Name = "PbTilesNew"
        Me.PbTilesNew.Size = New System.Drawing.Size(67, 44)
        Me.PbTilesNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbTilesNew.TabIndex = 7
        Me.PbTilesNew.TabStop = False
        '
        'PbBackup
        '
        Me.PbBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbBackup.BackColor = System.Drawing.Color.Transparent
        Me.PbBackup.Image = My.Resources.Resources.data_backup_50px
        Me.PbBackup.Location = New System.Drawing.Point(1034, 10)
        Me.PbBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.PbBackup.Name = "PbBackup"
        Me.PbBackup.Size = New System.Drawing.Size(67, 44)
        Me.PbBackup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbBackup.TabIndex = 5
        Me.PbBackup.TabStop = False
        '
        'PbGraph
        '
        Me.PbGraph.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbGraph.BackColor = System.Drawing.Color.Transparent
        Me.PbGraph.Image = My.Resources.Resources.graphincrease_60px
        Me.PbGraph.Location = New System.Drawing.Point(317, 10)
        Me.PbGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.PbGraph.Name = "PbGraph"
        Me.PbGraph.Size = New System.Drawing.Size(67, 44)
        Me.PbGraph.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbGraph.TabIndex = 1
        Me.PbGraph.TabStop = False
        '
        'PbDebtor
        '
        Me.PbDebtor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbDebtor.BackColor = System.Drawing.Color.Transparent
        Me.PbDebtor.Image = My.Resources.Resources.graph_debtor_60px
        Me.PbDebtor.Location = New System.Drawing.Point(450, 10)
        Me.PbDebtor.Margin = New System.Windows.Forms.Padding(0)
        Me.PbDebtor.Name = "PbDebtor"
        Me.PbDebtor.Size = New System.Drawing.Size(67, 44)
        Me.PbDebtor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbDebtor.TabIndex = 2
        Me.PbDebtor.TabStop = False
        '
        'PbMoving
        '
        Me.PbMoving.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbMoving.BackColor = System.Drawing.Color.Transparent
        Me.PbMoving.Image = My.Resources.Resources.nonmoving_60px
        Me.PbMoving.Location = New System.Drawing.Point(583, 10)
        Me.PbMoving.Margin = New System.Windows.Forms.Padding(0)
        Me.PbMoving.Name = "PbMoving"
        Me.PbMoving.Size = New System.Drawing.Size(67, 44)
        Me.PbMoving.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbMoving.TabIndex = 3
        Me.PbMoving.TabStop = False
        '
        'PbNumberSummary
        '
        Me.PbNumberSummary.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PbNumberSummary.BackColor = System.Drawing.Color.Transparent
        Me.PbNumberSummary.Image = My.Resources.Resources.layout_60px
        Me.PbNumberSummary.Location = New System.Drawing.Point(716, 10)
        Me.PbNumberSummary.Margin = New System.Windows.Forms.Padding(0)
        Me.PbNumberSummary.Name = "PbNumberSummary"
        Me.PbNumberSummary.Size = New System.Drawing.Size(67, 44)
        Me.PbNumberSummary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbNumberSummary.TabIndex = 4
        Me.PbNumberSummary.TabStop = False
        '
        'DesktopTabUserControls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TblLogos)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DesktopTabUserControls"
        Me.Size = New System.Drawing.Size(1101, 54)
        Me.TblLogos.ResumeLayout(False)
        CType(Me.PbLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbDesktop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbTilesNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbDebtor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbMoving, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbNumberSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TblLogos As TableLayoutPanel
    Friend WithEvents PbLine As PictureBox
    Friend WithEvents PbDesktop As PictureBox
    Friend WithEvents PbShare As PictureBox
    Friend WithEvents PbTilesNew As PictureBox
    Friend WithEvents PbBackup As PictureBox
    Friend WithEvents PbGraph As PictureBox
    Friend WithEvents PbDebtor As PictureBox
    Friend WithEvents PbMoving As PictureBox
    Friend WithEvents PbNumberSummary As PictureBox
End Class
