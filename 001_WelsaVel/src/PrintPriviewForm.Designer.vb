Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPriviewForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPriviewForm))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.zoom = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AutoZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom250 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom350 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom400 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom450 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoom500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.zoomPer = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btnFirstPage = New System.Windows.Forms.ToolStripButton()
        Me.btnPreviosPage = New System.Windows.Forms.ToolStripButton()
        Me.txtPageno = New System.Windows.Forms.ToolStripTextBox()
        Me.btnNextPage = New System.Windows.Forms.ToolStripButton()
        Me.btnLastPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnPagesOne = New System.Windows.Forms.ToolStripButton()
        Me.btnPagesTwo = New System.Windows.Forms.ToolStripButton()
        Me.btnPagesThree = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCalc = New System.Windows.Forms.ToolStripButton()
        Me.btnEmail = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.BtnWhatsApp = New System.Windows.Forms.ToolStripButton()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.BackColor = System.Drawing.Color.Gray
        Me.PrintPreviewControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(116, 267)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(524, 264)
        Me.PrintPreviewControl1.TabIndex = 0
        Me.PrintPreviewControl1.TabStop = False
        Me.PrintPreviewControl1.UseAntiAlias = True
        Me.PrintPreviewControl1.Zoom = 0.5R
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zoom, Me.zoomPer, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.btnFirstPage, Me.btnPreviosPage, Me.txtPageno, Me.btnNextPage, Me.btnLastPage, Me.ToolStripSeparator2, Me.ToolStripLabel2, Me.btnPagesOne, Me.btnPagesTwo, Me.btnPagesThree, Me.btnClose, Me.ToolStripSeparator3, Me.btnCalc, Me.btnEmail, Me.btnPrint, Me.BtnWhatsApp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1195, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'zoom
        '
        Me.zoom.AutoSize = False
        Me.zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoZoom, Me.zoom25, Me.zoom50, Me.zoom75, Me.zoom100, Me.zoom150, Me.zoom200, Me.zoom250, Me.zoom300, Me.zoom350, Me.zoom400, Me.zoom450, Me.zoom500})
        Me.zoom.Image = My.Resources.Resources.zoom
        Me.zoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoom.Name = "zoom"
        Me.zoom.Size = New System.Drawing.Size(80, 25)
        Me.zoom.Text = "Zoom"
        Me.zoom.ToolTipText = "For Zoom IN use + Key and for Zoom OUT use - key"
        '
        'AutoZoom
        '
        Me.AutoZoom.Name = "AutoZoom"
        Me.AutoZoom.Size = New System.Drawing.Size(168, 26)
        Me.AutoZoom.Text = "Auto Zoom"
        '
        'zoom25
        '
        Me.zoom25.Name = "zoom25"
        Me.zoom25.Size = New System.Drawing.Size(168, 26)
        Me.zoom25.Text = "25 %"
        '
        'zoom50
        '
        Me.zoom50.Name = "zoom50"
        Me.zoom50.Size = New System.Drawing.Size(168, 26)
        Me.zoom50.Text = "50 %"
        '
        'zoom75
        '
        Me.zoom75.Name = "zoom75"
        Me.zoom75.Size = New System.Drawing.Size(168, 26)
        Me.zoom75.Text = "75 %"
        '
        'zoom100
        '
        Me.zoom100.Name = "zoom100"
        Me.zoom100.Size = New System.Drawing.Size(168, 26)
        Me.zoom100.Text = "100 %"
        '
        'zoom150
        '
        Me.zoom150.Name = "zoom150"
        Me.zoom150.Size = New System.Drawing.Size(168, 26)
        Me.zoom150.Text = "150 %"
        '
        'zoom200
        '
        Me.zoom200.Name = "zoom200"
        Me.zoom200.Size = New System.Drawing.Size(168, 26)
        Me.zoom200.Text = "200 %"
        '
        'zoom250
        '
        Me.zoom250.Name = "zoom250"
        Me.zoom250.Size = New System.Drawing.Size(168, 26)
        Me.zoom250.Text = "250 %"
        '
        'zoom300
        '
        Me.zoom300.Name = "zoom300"
        Me.zoom300.Size = New System.Drawing.Size(168, 26)
        Me.zoom300.Text = "300 %"
        '
        'zoom350
        '
        Me.zoom350.Name = "zoom350"
        Me.zoom350.Size = New System.Drawing.Size(168, 26)
        Me.zoom350.Text = "350 %"
        '
        'zoom400
        '
        Me.zoom400.Name = "zoom400"
        Me.zoom400.Size = New System.Drawing.Size(168, 26)
        Me.zoom400.Text = "400 %"
        '
        'zoom450
        '
        Me.zoom450.Name = "zoom450"
        Me.zoom450.Size = New System.Drawing.Size(168, 26)
        Me.zoom450.Text = "450 %"
        '
        'zoom500
        '
        Me.zoom500.Name = "zoom500"
        Me.zoom500.Size = New System.Drawing.Size(168, 26)
        Me.zoom500.Text = "500 %"
        '
        'zoomPer
        '
        Me.zoomPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.zoomPer.Enabled = False
        Me.zoomPer.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.zoomPer.Name = "zoomPer"
        Me.zoomPer.Size = New System.Drawing.Size(50, 25)
        Me.zoomPer.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.zoomPer.ToolTipText = "Current Zoom Percent"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripLabel1.Text = "Page No."
        '
        'btnFirstPage
        '
        Me.btnFirstPage.AutoSize = False
        Me.btnFirstPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirstPage.Image = My.Resources.Resources.firstPageIcon
        Me.btnFirstPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFirstPage.Name = "btnFirstPage"
        Me.btnFirstPage.Size = New System.Drawing.Size(30, 25)
        Me.btnFirstPage.ToolTipText = "Go to First Page"
        '
        'btnPreviosPage
        '
        Me.btnPreviosPage.AutoSize = False
        Me.btnPreviosPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviosPage.Image = My.Resources.Resources.previousPageIcon
        Me.btnPreviosPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreviosPage.Name = "btnPreviosPage"
        Me.btnPreviosPage.Size = New System.Drawing.Size(30, 25)
        Me.btnPreviosPage.ToolTipText = "Go to Previos Page"
        '
        'txtPageno
        '
        Me.txtPageno.Enabled = False
        Me.txtPageno.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtPageno.MaxLength = 5
        Me.txtPageno.Name = "txtPageno"
        Me.txtPageno.Size = New System.Drawing.Size(70, 25)
        Me.txtPageno.Text = "1"
        Me.txtPageno.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPageno.ToolTipText = "Current Page no."
        '
        'btnNextPage
        '
        Me.btnNextPage.AutoSize = False
        Me.btnNextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextPage.Image = My.Resources.Resources.nextPageIcon
        Me.btnNextPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Size = New System.Drawing.Size(30, 25)
        Me.btnNextPage.ToolTipText = "Go to Next Page"
        '
        'btnLastPage
        '
        Me.btnLastPage.AutoSize = False
        Me.btnLastPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLastPage.Image = My.Resources.Resources.lastPageIcon
        Me.btnLastPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLastPage.Name = "btnLastPage"
        Me.btnLastPage.Size = New System.Drawing.Size(30, 25)
        Me.btnLastPage.ToolTipText = "Go to Last Page"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripLabel2.Text = "Pages"
        '
        'btnPagesOne
        '
        Me.btnPagesOne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesOne.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesOne.Name = "btnPagesOne"
        Me.btnPagesOne.Size = New System.Drawing.Size(40, 22)
        Me.btnPagesOne.Text = "One"
        Me.btnPagesOne.ToolTipText = "One Page on Screen"
        '
        'btnPagesTwo
        '
        Me.btnPagesTwo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesTwo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesTwo.Name = "btnPagesTwo"
        Me.btnPagesTwo.Size = New System.Drawing.Size(40, 22)
        Me.btnPagesTwo.Text = "Two"
        Me.btnPagesTwo.ToolTipText = "Show Two Page on Screen"
        '
        'btnPagesThree
        '
        Me.btnPagesThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPagesThree.Image = CType(resources.GetObject("btnPagesThree.Image"), System.Drawing.Image)
        Me.btnPagesThree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagesThree.Name = "btnPagesThree"
        Me.btnPagesThree.Size = New System.Drawing.Size(50, 22)
        Me.btnPagesThree.Text = "Three"
        Me.btnPagesThree.ToolTipText = "Show Three Page on Screen"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = My.Resources.Resources.close_window_48px
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(61, 25)
        Me.btnClose.Text = "Esc"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnCalc
        '
        Me.btnCalc.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnCalc.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnCalc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.Image = My.Resources.Resources.math_48px
        Me.btnCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalc.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(140, 25)
        Me.btnCalc.Text = "Calculator-F12"
        '
        'btnEmail
        '
        Me.btnEmail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Black
        Me.btnEmail.Image = My.Resources.Resources.gmail_48px
        Me.btnEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEmail.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(106, 25)
        Me.btnEmail.Text = "Email-F11"
        Me.btnEmail.ToolTipText = "Press F11 for Email"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.BackColor = System.Drawing.Color.Gainsboro
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Image = My.Resources.Resources.print_48px
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(101, 25)
        Me.btnPrint.Text = "Print-F10"
        '
        'BtnWhatsApp
        '
        Me.BtnWhatsApp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnWhatsApp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnWhatsApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnWhatsApp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWhatsApp.Image = My.Resources.Resources.whatsapp_48px
        Me.BtnWhatsApp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnWhatsApp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnWhatsApp.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnWhatsApp.Name = "BtnWhatsApp"
        Me.BtnWhatsApp.Size = New System.Drawing.Size(132, 25)
        Me.BtnWhatsApp.Text = "Whatsapp-F9"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(1011, 441)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(103, 61)
        Me.DGV.TabIndex = 2
        '
        'PrintPriviewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1195, 641)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.DGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PrintPriviewForm"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents zoom As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AutoZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtPageno As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents zoom250 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom350 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom450 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zoom500 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFirstPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPreviosPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNextPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLastPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents zoomPer As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnPagesOne As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPagesTwo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPagesThree As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents btnEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCalc As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnWhatsApp As System.Windows.Forms.ToolStripButton
End Class
