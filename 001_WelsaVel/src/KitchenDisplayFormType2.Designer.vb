<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KitchenDisplayFormType2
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.DgvKot = New System.Windows.Forms.DataGridView()
        Me.DgvItems = New System.Windows.Forms.DataGridView()
        Me.BtnDone = New System.Windows.Forms.Button()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DgvKot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Navy
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LblTitle.ForeColor = System.Drawing.Color.White
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(800, 32)
        Me.LblTitle.Text = "Kitchen Display"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DgvKot
        '
        Me.DgvKot.AllowUserToAddRows = False
        Me.DgvKot.AllowUserToDeleteRows = False
        Me.DgvKot.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvKot.Dock = System.Windows.Forms.DockStyle.Left
        Me.DgvKot.MultiSelect = False
        Me.DgvKot.Name = "DgvKot"
        Me.DgvKot.ReadOnly = True
        Me.DgvKot.RowHeadersVisible = False
        Me.DgvKot.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvKot.Size = New System.Drawing.Size(300, 500)
        Me.DgvKot.TabIndex = 0
        '
        'DgvItems
        '
        Me.DgvItems.AllowUserToAddRows = False
        Me.DgvItems.AllowUserToDeleteRows = False
        Me.DgvItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvItems.Name = "DgvItems"
        Me.DgvItems.ReadOnly = True
        Me.DgvItems.RowHeadersVisible = False
        Me.DgvItems.TabIndex = 1
        '
        'BtnDone
        '
        Me.BtnDone.BackColor = System.Drawing.Color.Green
        Me.BtnDone.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BtnDone.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.BtnDone.ForeColor = System.Drawing.Color.White
        Me.BtnDone.Name = "BtnDone"
        Me.BtnDone.Size = New System.Drawing.Size(800, 40)
        Me.BtnDone.TabIndex = 2
        Me.BtnDone.Text = "Done (F2)"
        Me.BtnDone.UseVisualStyleBackColor = False
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 10000
        '
        'KitchenDisplayFormType2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 572)
        Me.Controls.Add(Me.DgvItems)
        Me.Controls.Add(Me.DgvKot)
        Me.Controls.Add(Me.BtnDone)
        Me.Controls.Add(Me.LblTitle)
        Me.KeyPreview = True
        Me.Name = "KitchenDisplayFormType2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Kitchen Display"
        CType(Me.DgvKot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents DgvKot As System.Windows.Forms.DataGridView
    Friend WithEvents DgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents BtnDone As System.Windows.Forms.Button
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
End Class
