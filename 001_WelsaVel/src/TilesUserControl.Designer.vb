<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TilesUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TLTile = New System.Windows.Forms.TableLayoutPanel()
        Me.FlTileOperator = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlTileDispatch = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlTile = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TileDatePrev = New System.Windows.Forms.PictureBox()
        Me.TileDate = New System.Windows.Forms.DateTimePicker()
        Me.TileDateNext = New System.Windows.Forms.PictureBox()
        Me.TLTile.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.TileDatePrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TileDateNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLTile
        '
        Me.TLTile.AutoScroll = True
        Me.TLTile.BackColor = System.Drawing.Color.Transparent
        Me.TLTile.ColumnCount = 3
        Me.TLTile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLTile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLTile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TLTile.Controls.Add(Me.FlTileOperator, 1, 1)
        Me.TLTile.Controls.Add(Me.FlTileDispatch, 2, 1)
        Me.TLTile.Controls.Add(Me.FlTile, 0, 1)
        Me.TLTile.Controls.Add(Me.Panel1, 1, 0)
        Me.TLTile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLTile.Location = New System.Drawing.Point(0, 0)
        Me.TLTile.Name = "TLTile"
        Me.TLTile.RowCount = 4
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33444!))
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33444!))
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33112!))
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLTile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLTile.Size = New System.Drawing.Size(1110, 630)
        Me.TLTile.TabIndex = 1
        '
        'FlTileOperator
        '
        Me.FlTileOperator.AutoScroll = True
        Me.FlTileOperator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlTileOperator.Location = New System.Drawing.Point(373, 53)
        Me.FlTileOperator.Name = "FlTileOperator"
        Me.TLTile.SetRowSpan(Me.FlTileOperator, 3)
        Me.FlTileOperator.Size = New System.Drawing.Size(364, 574)
        Me.FlTileOperator.TabIndex = 6
        '
        'FlTileDispatch
        '
        Me.FlTileDispatch.AutoScroll = True
        Me.FlTileDispatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlTileDispatch.Location = New System.Drawing.Point(743, 53)
        Me.FlTileDispatch.Name = "FlTileDispatch"
        Me.TLTile.SetRowSpan(Me.FlTileDispatch, 3)
        Me.FlTileDispatch.Size = New System.Drawing.Size(364, 574)
        Me.FlTileDispatch.TabIndex = 5
        '
        'FlTile
        '
        Me.FlTile.AutoScroll = True
        Me.FlTile.BackColor = System.Drawing.Color.Transparent
        Me.FlTile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlTile.Location = New System.Drawing.Point(3, 53)
        Me.FlTile.Name = "FlTile"
        Me.TLTile.SetRowSpan(Me.FlTile, 3)
        Me.FlTile.Size = New System.Drawing.Size(364, 574)
        Me.FlTile.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TileDatePrev)
        Me.Panel1.Controls.Add(Me.TileDate)
        Me.Panel1.Controls.Add(Me.TileDateNext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(373, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(364, 44)
        Me.Panel1.TabIndex = 4
        '
        'TileDatePrev
        '
        Me.TileDatePrev.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TileDatePrev.Image = My.Resources.Resources.prev
        Me.TileDatePrev.Location = New System.Drawing.Point(31, 0)
        Me.TileDatePrev.Name = "TileDatePrev"
        Me.TileDatePrev.Size = New System.Drawing.Size(55, 44)
        Me.TileDatePrev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TileDatePrev.TabIndex = 3
        Me.TileDatePrev.TabStop = False
        '
        'TileDate
        '
        Me.TileDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TileDate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TileDate.Location = New System.Drawing.Point(92, 7)
        Me.TileDate.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.TileDate.Name = "TileDate"
        Me.TileDate.Size = New System.Drawing.Size(180, 30)
        Me.TileDate.TabIndex = 1
        '
        'TileDateNext
        '
        Me.TileDateNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TileDateNext.Image = My.Resources.Resources.next_icon
        Me.TileDateNext.Location = New System.Drawing.Point(278, 0)
        Me.TileDateNext.Name = "TileDateNext"
        Me.TileDateNext.Size = New System.Drawing.Size(55, 44)
        Me.TileDateNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TileDateNext.TabIndex = 2
        Me.TileDateNext.TabStop = False
        '
        'TilesUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TLTile)
        Me.Name = "TilesUserControl"
        Me.Size = New System.Drawing.Size(1110, 630)
        Me.TLTile.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.TileDatePrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TileDateNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLTile As TableLayoutPanel
    Friend WithEvents FlTileOperator As FlowLayoutPanel
    Friend WithEvents FlTileDispatch As FlowLayoutPanel
    Friend WithEvents FlTile As FlowLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TileDatePrev As PictureBox
    Friend WithEvents TileDate As DateTimePicker
    Friend WithEvents TileDateNext As PictureBox
End Class
