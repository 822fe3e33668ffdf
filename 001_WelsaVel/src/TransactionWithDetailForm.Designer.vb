<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionWithDetailForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGVLedger = New System.Windows.Forms.DataGridView()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.lblAdd2 = New System.Windows.Forms.Label()
        Me.lblPhn = New System.Windows.Forms.Label()
        Me.DGVitem = New System.Windows.Forms.DataGridView()
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVitem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(419, 27)
        Me.lblTitle.TabIndex = 84
        Me.lblTitle.Text = "DETAILS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVLedger
        '
        Me.DGVLedger.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGVLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVLedger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLedger.Location = New System.Drawing.Point(5, 135)
        Me.DGVLedger.Name = "DGVLedger"
        Me.DGVLedger.Size = New System.Drawing.Size(409, 176)
        Me.DGVLedger.TabIndex = 85
        '
        'lblPartyName
        '
        Me.lblPartyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyName.Location = New System.Drawing.Point(3, 27)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyName.Size = New System.Drawing.Size(413, 24)
        Me.lblPartyName.TabIndex = 86
        Me.lblPartyName.Text = "Bill To  :"
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd1
        '
        Me.lblAdd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd1.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd1.Location = New System.Drawing.Point(3, 54)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1.Size = New System.Drawing.Size(413, 24)
        Me.lblAdd1.TabIndex = 87
        Me.lblAdd1.Text = "Bill To  :"
        Me.lblAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd2
        '
        Me.lblAdd2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd2.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd2.Location = New System.Drawing.Point(3, 81)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2.Size = New System.Drawing.Size(413, 24)
        Me.lblAdd2.TabIndex = 88
        Me.lblAdd2.Text = "Bill To  :"
        Me.lblAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPhn
        '
        Me.lblPhn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhn.BackColor = System.Drawing.Color.Transparent
        Me.lblPhn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhn.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhn.ForeColor = System.Drawing.Color.Blue
        Me.lblPhn.Location = New System.Drawing.Point(3, 108)
        Me.lblPhn.Name = "lblPhn"
        Me.lblPhn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhn.Size = New System.Drawing.Size(413, 24)
        Me.lblPhn.TabIndex = 89
        Me.lblPhn.Text = "Bill To  :"
        Me.lblPhn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGVitem
        '
        Me.DGVitem.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGVitem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVitem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVitem.Location = New System.Drawing.Point(5, 317)
        Me.DGVitem.Name = "DGVitem"
        Me.DGVitem.Size = New System.Drawing.Size(409, 171)
        Me.DGVitem.TabIndex = 90
        '
        'TransactionWithDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(419, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGVitem)
        Me.Controls.Add(Me.lblPhn)
        Me.Controls.Add(Me.lblAdd2)
        Me.Controls.Add(Me.lblAdd1)
        Me.Controls.Add(Me.lblPartyName)
        Me.Controls.Add(Me.DGVLedger)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TransactionWithDetailForm"
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVitem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents DGVLedger As DataGridView
    Public WithEvents lblPartyName As Label
    Public WithEvents lblAdd1 As Label
    Public WithEvents lblAdd2 As Label
    Public WithEvents lblPhn As Label
    Friend WithEvents DGVitem As DataGridView
End Class
