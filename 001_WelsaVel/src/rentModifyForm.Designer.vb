<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rentModifyForm
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblSearchHead = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.SuspendLayout()
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Height = 35
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Text = "MODIFY ENTRY"
        Me.panelSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSearch.Height = 36
        Me.panelSearch.Controls.Add(Me.lblSearchHead)
        Me.panelSearch.Controls.Add(Me.txtSearch)
        Me.lblSearchHead.Location = New System.Drawing.Point(5, 8)
        Me.lblSearchHead.Size = New System.Drawing.Size(90, 22)
        Me.lblSearchHead.Text = "Find :"
        Me.txtSearch.Location = New System.Drawing.Point(100, 5)
        Me.txtSearch.Size = New System.Drawing.Size(300, 26)
        Me.txtSearch.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.MultiSelect = False
        Me.DGV.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelSearch)
        Me.Controls.Add(Me.lblTitle)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "rentModifyForm"
        Me.Text = "Modify"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents lblSearchHead As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
End Class
