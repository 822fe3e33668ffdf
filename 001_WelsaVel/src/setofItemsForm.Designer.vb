<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class setofItemsForm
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
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.lblHedFormulaNo = New System.Windows.Forms.Label()
        Me.lblHedItemName = New System.Windows.Forms.Label()
        Me.lblHedQty = New System.Windows.Forms.Label()
        Me.lblHedRate = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.txtFormulaNo = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblFooter = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeading
        '
        Me.lblHeading.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblHeading.Location = New System.Drawing.Point(10, 8)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(620, 28)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "FORMULA (SET OF ITEMS)"
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHedFormulaNo
        '
        Me.lblHedFormulaNo.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHedFormulaNo.Location = New System.Drawing.Point(10, 44)
        Me.lblHedFormulaNo.Name = "lblHedFormulaNo"
        Me.lblHedFormulaNo.Size = New System.Drawing.Size(100, 22)
        Me.lblHedFormulaNo.Text = "Formula"
        '
        'lblHedItemName
        '
        Me.lblHedItemName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHedItemName.Location = New System.Drawing.Point(110, 44)
        Me.lblHedItemName.Name = "lblHedItemName"
        Me.lblHedItemName.Size = New System.Drawing.Size(320, 22)
        Me.lblHedItemName.Text = "Item Name"
        '
        'lblHedQty
        '
        Me.lblHedQty.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHedQty.Location = New System.Drawing.Point(430, 44)
        Me.lblHedQty.Name = "lblHedQty"
        Me.lblHedQty.Size = New System.Drawing.Size(100, 22)
        Me.lblHedQty.Text = "Qty"
        Me.lblHedQty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHedRate
        '
        Me.lblHedRate.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblHedRate.Location = New System.Drawing.Point(530, 44)
        Me.lblHedRate.Name = "lblHedRate"
        Me.lblHedRate.Size = New System.Drawing.Size(100, 22)
        Me.lblHedRate.Text = "Rate"
        Me.lblHedRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Location = New System.Drawing.Point(10, 70)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(620, 364)
        Me.DGV.TabIndex = 1
        '
        'txtFormulaNo
        '
        Me.txtFormulaNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormulaNo.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtFormulaNo.Location = New System.Drawing.Point(10, 70)
        Me.txtFormulaNo.MaxLength = 6
        Me.txtFormulaNo.Name = "txtFormulaNo"
        Me.txtFormulaNo.Size = New System.Drawing.Size(100, 24)
        Me.txtFormulaNo.TabIndex = 2
        Me.txtFormulaNo.Visible = False
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblItemName.Location = New System.Drawing.Point(110, 70)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(320, 24)
        Me.lblItemName.Visible = False
        '
        'txtQty
        '
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQty.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.txtQty.Location = New System.Drawing.Point(430, 70)
        Me.txtQty.MaxLength = 12
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(100, 24)
        Me.txtQty.TabIndex = 3
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQty.Visible = False
        '
        'lblRate
        '
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblRate.Location = New System.Drawing.Point(530, 70)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(100, 24)
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRate.Visible = False
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lblFooter.Location = New System.Drawing.Point(10, 440)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(620, 20)
        Me.lblFooter.Text = "Enter: Edit / Add (last row)   Del: Delete   Esc: Exit"
        '
        'setofItemsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtFormulaNo)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblHedFormulaNo)
        Me.Controls.Add(Me.lblHedItemName)
        Me.Controls.Add(Me.lblHedQty)
        Me.Controls.Add(Me.lblHedRate)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.lblFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "setofItemsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "setofItemsForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblHedFormulaNo As System.Windows.Forms.Label
    Friend WithEvents lblHedItemName As System.Windows.Forms.Label
    Friend WithEvents lblHedQty As System.Windows.Forms.Label
    Friend WithEvents lblHedRate As System.Windows.Forms.Label
    Public WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents txtFormulaNo As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lblFooter As System.Windows.Forms.Label
End Class
