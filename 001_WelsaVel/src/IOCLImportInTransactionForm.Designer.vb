<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IOCLImportInTransactionForm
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
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.DGV_LIST = New System.Windows.Forms.DataGridView()
        Me.DGV_NOZZEL = New System.Windows.Forms.DataGridView()
        Me.DGV_PUMP = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV_LIST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_NOZZEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_PUMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.DGV_LIST)
        Me.panelMain.Controls.Add(Me.DGV_NOZZEL)
        Me.panelMain.Controls.Add(Me.DGV_PUMP)
        Me.panelMain.Controls.Add(Me.lblTitle)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(834, 290)
        Me.panelMain.TabIndex = 0
        '
        'DGV_LIST
        '
        Me.DGV_LIST.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_LIST.Location = New System.Drawing.Point(558, 31)
        Me.DGV_LIST.Name = "DGV_LIST"
        Me.DGV_LIST.Size = New System.Drawing.Size(240, 252)
        Me.DGV_LIST.TabIndex = 1
        '
        'DGV_NOZZEL
        '
        Me.DGV_NOZZEL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_NOZZEL.Location = New System.Drawing.Point(296, 31)
        Me.DGV_NOZZEL.Name = "DGV_NOZZEL"
        Me.DGV_NOZZEL.Size = New System.Drawing.Size(240, 252)
        Me.DGV_NOZZEL.TabIndex = 1
        '
        'DGV_PUMP
        '
        Me.DGV_PUMP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_PUMP.Location = New System.Drawing.Point(31, 31)
        Me.DGV_PUMP.Name = "DGV_PUMP"
        Me.DGV_PUMP.Size = New System.Drawing.Size(240, 252)
        Me.DGV_PUMP.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Olive
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(832, 27)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "LIST OF TRANSACTION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IOCLImportInTransactionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(834, 290)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "IOCLImportInTransactionForm"
        Me.panelMain.ResumeLayout(False)
        CType(Me.DGV_LIST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_NOZZEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_PUMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelMain As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents DGV_LIST As DataGridView
    Friend WithEvents DGV_NOZZEL As DataGridView
    Friend WithEvents DGV_PUMP As DataGridView
End Class
