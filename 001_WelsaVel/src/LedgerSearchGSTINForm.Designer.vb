<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LedgerSearchGSTINForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.HintTextBox1 = New WelsaVel.HintTextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblFound = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(600, 30)
        Me.lblTitle.Text = "SEARCH LEDGER BY GSTIN"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HintTextBox1
        '
        Me.HintTextBox1.BackColor = System.Drawing.Color.White
        Me.HintTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HintTextBox1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.HintTextBox1.HintText = "GSTIN"
        Me.HintTextBox1.Location = New System.Drawing.Point(12, 40)
        Me.HintTextBox1.Name = "HintTextBox1"
        Me.HintTextBox1.Size = New System.Drawing.Size(576, 29)
        Me.HintTextBox1.TabIndex = 0
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.Location = New System.Drawing.Point(12, 78)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(576, 280)
        Me.DGV.TabIndex = 1
        '
        'lblFound
        '
        Me.lblFound.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblFound.ForeColor = System.Drawing.Color.Navy
        Me.lblFound.Location = New System.Drawing.Point(12, 364)
        Me.lblFound.Name = "lblFound"
        Me.lblFound.Size = New System.Drawing.Size(576, 22)
        '
        'LedgerSearchGSTINForm
        '
        Me.ClientSize = New System.Drawing.Size(600, 394)
        Me.Controls.Add(Me.lblFound)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.HintTextBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "LedgerSearchGSTINForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search GSTIN"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents HintTextBox1 As WelsaVel.HintTextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblFound As System.Windows.Forms.Label
End Class
