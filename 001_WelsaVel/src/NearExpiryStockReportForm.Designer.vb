<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NearExpiryStockReportForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtGroup = New System.Windows.Forms.TextBox()
        Me.txtSupplier = New System.Windows.Forms.TextBox()
        Me.btnPreviewReport = New System.Windows.Forms.Button()
        Me.DGV = New System.Windows.Forms.DataGridView()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(530, 30)
        Me.lblTitle.Text = "NEAR EXPIRY STOCK"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labels and fields: one row each
        '
        Me.Label1.Location = New System.Drawing.Point(20, 45)
        Me.Label1.Size = New System.Drawing.Size(150, 24)
        Me.Label1.Text = "Expiry From"
        Me.Label2.Location = New System.Drawing.Point(20, 75)
        Me.Label2.Size = New System.Drawing.Size(150, 24)
        Me.Label2.Text = "Expiry To"
        Me.Label3.Location = New System.Drawing.Point(20, 105)
        Me.Label3.Size = New System.Drawing.Size(150, 24)
        Me.Label3.Text = "Group"
        Me.Label4.Location = New System.Drawing.Point(20, 135)
        Me.Label4.Size = New System.Drawing.Size(150, 24)
        Me.Label4.Text = "Supplier"
        Me.txtDateFrom.Location = New System.Drawing.Point(180, 45)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(120, 24)
        Me.txtDateFrom.TabIndex = 0
        Me.txtDateTo.Location = New System.Drawing.Point(180, 75)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(120, 24)
        Me.txtDateTo.TabIndex = 1
        Me.txtGroup.Location = New System.Drawing.Point(180, 105)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.ReadOnly = True
        Me.txtGroup.Size = New System.Drawing.Size(200, 24)
        Me.txtGroup.TabIndex = 2
        Me.txtGroup.Text = "ALL"
        Me.txtSupplier.Location = New System.Drawing.Point(180, 135)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(300, 24)
        Me.txtSupplier.TabIndex = 3
        Me.txtSupplier.Text = "ALL"
        Me.btnPreviewReport.Location = New System.Drawing.Point(180, 170)
        Me.btnPreviewReport.Name = "btnPreviewReport"
        Me.btnPreviewReport.Size = New System.Drawing.Size(120, 30)
        Me.btnPreviewReport.TabIndex = 4
        Me.btnPreviewReport.Text = "&View"
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.Location = New System.Drawing.Point(0, 210)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.Size = New System.Drawing.Size(530, 300)
        Me.DGV.TabIndex = 5
        Me.DGV.Visible = False
        '
        'NearExpiryStockReportForm
        '
        Me.ClientSize = New System.Drawing.Size(530, 215)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DGV, Me.btnPreviewReport, Me.txtSupplier, Me.txtGroup, Me.txtDateTo, Me.txtDateFrom,
                                                                 Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.lblTitle})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "NearExpiryStockReportForm"
        Me.Text = "Near Expiry Stock"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
End Class
