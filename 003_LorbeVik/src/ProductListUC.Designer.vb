<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductListUC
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
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PbNext = New System.Windows.Forms.PictureBox()
        Me.PbPrev = New System.Windows.Forms.PictureBox()
        Me.PbMinimize = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PbColumns = New System.Windows.Forms.PictureBox()
        Me.ProductUC1 = New LorbeVik.ProductUC()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PbNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.ProductUC1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(677, 861)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(677, 911)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PbNext, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PbPrev, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PbMinimize, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PbColumns, 4, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 861)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(677, 50)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'PbNext
        '
        Me.PbNext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbNext.Image = My.Resources.Resources.NEXTN
        Me.PbNext.Location = New System.Drawing.Point(544, 1)
        Me.PbNext.Margin = New System.Windows.Forms.Padding(0)
        Me.PbNext.Name = "PbNext"
        Me.PbNext.Size = New System.Drawing.Size(50, 48)
        Me.PbNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbNext.TabIndex = 5
        Me.PbNext.TabStop = False
        '
        'PbPrev
        '
        Me.PbPrev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbPrev.Image = My.Resources.Resources.PREV
        Me.PbPrev.Location = New System.Drawing.Point(52, 1)
        Me.PbPrev.Margin = New System.Windows.Forms.Padding(0)
        Me.PbPrev.Name = "PbPrev"
        Me.PbPrev.Size = New System.Drawing.Size(50, 48)
        Me.PbPrev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbPrev.TabIndex = 4
        Me.PbPrev.TabStop = False
        '
        'PbMinimize
        '
        Me.PbMinimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbMinimize.Image = My.Resources.Resources.listdown
        Me.PbMinimize.Location = New System.Drawing.Point(1, 1)
        Me.PbMinimize.Margin = New System.Windows.Forms.Padding(0)
        Me.PbMinimize.Name = "PbMinimize"
        Me.PbMinimize.Size = New System.Drawing.Size(50, 48)
        Me.PbMinimize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbMinimize.TabIndex = 3
        Me.PbMinimize.TabStop = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(103, 1)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(440, 48)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'PbColumns
        '
        Me.PbColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbColumns.Image = My.Resources.Resources.columns
        Me.PbColumns.Location = New System.Drawing.Point(595, 1)
        Me.PbColumns.Margin = New System.Windows.Forms.Padding(0)
        Me.PbColumns.Name = "PbColumns"
        Me.PbColumns.Size = New System.Drawing.Size(81, 48)
        Me.PbColumns.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbColumns.TabIndex = 2
        Me.PbColumns.TabStop = False
        '
        'ProductUC1
        '
        Me.ProductUC1.BackColor = System.Drawing.Color.White
        Me.ProductUC1.Code = 0R
        Me.ProductUC1.CodeName = ""
        Me.ProductUC1.ImageName = ""
        Me.ProductUC1.ImageNameServer = ""
        Me.ProductUC1.Location = New System.Drawing.Point(0, 0)
        Me.ProductUC1.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductUC1.Mrp = 0R
        Me.ProductUC1.Name = "ProductUC1"
        Me.ProductUC1.NameHind = ""
        Me.ProductUC1.Padding = New System.Windows.Forms.Padding(10)
        Me.ProductUC1.Rate = 0R
        Me.ProductUC1.Size = New System.Drawing.Size(1003, 1304)
        Me.ProductUC1.TabIndex = 0
        '
        'ProductListUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ProductListUC"
        Me.Size = New System.Drawing.Size(677, 911)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PbNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents ProductUC1 As LorbeVik.ProductUC
    Public WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents TableLayoutPanel2 As TableLayoutPanel
    Public WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Public WithEvents PbColumns As PictureBox
    Public WithEvents PbMinimize As PictureBox
    Public WithEvents PbNext As PictureBox
    Public WithEvents PbPrev As PictureBox
End Class
