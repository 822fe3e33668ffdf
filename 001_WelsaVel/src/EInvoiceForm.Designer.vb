<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EInvoiceForm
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
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblDispatchHead = New System.Windows.Forms.Label()
        Me.lblDispatchFromName = New System.Windows.Forms.Label()
        Me.TxtDispatchFromName = New System.Windows.Forms.TextBox()
        Me.lblDispatchFromAdd1 = New System.Windows.Forms.Label()
        Me.TxtDispatchFromAdd1 = New System.Windows.Forms.TextBox()
        Me.lblDispatchFromAdd2 = New System.Windows.Forms.Label()
        Me.TxtDispatchFromAdd2 = New System.Windows.Forms.TextBox()
        Me.lblDispatchFromCity = New System.Windows.Forms.Label()
        Me.TxtDispatchFromCity = New System.Windows.Forms.TextBox()
        Me.lblDispatchFromPincode = New System.Windows.Forms.Label()
        Me.TxtDispatchFromPincode = New System.Windows.Forms.TextBox()
        Me.lblDispatchFromState = New System.Windows.Forms.Label()
        Me.TxtDispatchFromState = New System.Windows.Forms.TextBox()
        Me.btnCreate = New System.Windows.Forms.Button()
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
        Me.lblHeading.Text = "E-INVOICE"
        Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.Location = New System.Drawing.Point(10, 42)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(620, 220)
        Me.DGV.TabIndex = 1
        Me.DGV.TabStop = False
        '
        'lblDispatchHead
        '
        Me.lblDispatchHead.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.lblDispatchHead.Location = New System.Drawing.Point(10, 270)
        Me.lblDispatchHead.Name = "lblDispatchHead"
        Me.lblDispatchHead.Size = New System.Drawing.Size(620, 24)
        Me.lblDispatchHead.Text = "DISPATCH FROM (Space on an empty name: earlier ones)"
        '
        'lblDispatchFromName
        '
        Me.lblDispatchFromName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromName.Location = New System.Drawing.Point(10, 300)
        Me.lblDispatchFromName.Name = "lblDispatchFromName"
        Me.lblDispatchFromName.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromName.Text = "Name"
        Me.lblDispatchFromName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromName
        '
        Me.TxtDispatchFromName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromName.Location = New System.Drawing.Point(160, 300)
        Me.TxtDispatchFromName.MaxLength = 100
        Me.TxtDispatchFromName.Name = "TxtDispatchFromName"
        Me.TxtDispatchFromName.Size = New System.Drawing.Size(460, 24)
        Me.TxtDispatchFromName.TabIndex = 2
        '
        'lblDispatchFromAdd1
        '
        Me.lblDispatchFromAdd1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromAdd1.Location = New System.Drawing.Point(10, 330)
        Me.lblDispatchFromAdd1.Name = "lblDispatchFromAdd1"
        Me.lblDispatchFromAdd1.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromAdd1.Text = "Address 1"
        Me.lblDispatchFromAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromAdd1
        '
        Me.TxtDispatchFromAdd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromAdd1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromAdd1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromAdd1.Location = New System.Drawing.Point(160, 330)
        Me.TxtDispatchFromAdd1.MaxLength = 100
        Me.TxtDispatchFromAdd1.Name = "TxtDispatchFromAdd1"
        Me.TxtDispatchFromAdd1.Size = New System.Drawing.Size(460, 24)
        Me.TxtDispatchFromAdd1.TabIndex = 3
        '
        'lblDispatchFromAdd2
        '
        Me.lblDispatchFromAdd2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromAdd2.Location = New System.Drawing.Point(10, 360)
        Me.lblDispatchFromAdd2.Name = "lblDispatchFromAdd2"
        Me.lblDispatchFromAdd2.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromAdd2.Text = "Address 2"
        Me.lblDispatchFromAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromAdd2
        '
        Me.TxtDispatchFromAdd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromAdd2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromAdd2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromAdd2.Location = New System.Drawing.Point(160, 360)
        Me.TxtDispatchFromAdd2.MaxLength = 100
        Me.TxtDispatchFromAdd2.Name = "TxtDispatchFromAdd2"
        Me.TxtDispatchFromAdd2.Size = New System.Drawing.Size(460, 24)
        Me.TxtDispatchFromAdd2.TabIndex = 4
        '
        'lblDispatchFromCity
        '
        Me.lblDispatchFromCity.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromCity.Location = New System.Drawing.Point(10, 390)
        Me.lblDispatchFromCity.Name = "lblDispatchFromCity"
        Me.lblDispatchFromCity.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromCity.Text = "City"
        Me.lblDispatchFromCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromCity
        '
        Me.TxtDispatchFromCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromCity.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromCity.Location = New System.Drawing.Point(160, 390)
        Me.TxtDispatchFromCity.MaxLength = 100
        Me.TxtDispatchFromCity.Name = "TxtDispatchFromCity"
        Me.TxtDispatchFromCity.Size = New System.Drawing.Size(460, 24)
        Me.TxtDispatchFromCity.TabIndex = 5
        '
        'lblDispatchFromPincode
        '
        Me.lblDispatchFromPincode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromPincode.Location = New System.Drawing.Point(10, 420)
        Me.lblDispatchFromPincode.Name = "lblDispatchFromPincode"
        Me.lblDispatchFromPincode.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromPincode.Text = "Pincode"
        Me.lblDispatchFromPincode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromPincode
        '
        Me.TxtDispatchFromPincode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromPincode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromPincode.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromPincode.Location = New System.Drawing.Point(160, 420)
        Me.TxtDispatchFromPincode.MaxLength = 6
        Me.TxtDispatchFromPincode.Name = "TxtDispatchFromPincode"
        Me.TxtDispatchFromPincode.Size = New System.Drawing.Size(120, 24)
        Me.TxtDispatchFromPincode.TabIndex = 6
        '
        'lblDispatchFromState
        '
        Me.lblDispatchFromState.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDispatchFromState.Location = New System.Drawing.Point(10, 450)
        Me.lblDispatchFromState.Name = "lblDispatchFromState"
        Me.lblDispatchFromState.Size = New System.Drawing.Size(150, 24)
        Me.lblDispatchFromState.Text = "State"
        Me.lblDispatchFromState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtDispatchFromState
        '
        Me.TxtDispatchFromState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDispatchFromState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDispatchFromState.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold)
        Me.TxtDispatchFromState.Location = New System.Drawing.Point(160, 450)
        Me.TxtDispatchFromState.MaxLength = 100
        Me.TxtDispatchFromState.Name = "TxtDispatchFromState"
        Me.TxtDispatchFromState.Size = New System.Drawing.Size(460, 24)
        Me.TxtDispatchFromState.TabIndex = 7
        '
        'btnCreate
        '
        Me.btnCreate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnCreate.Location = New System.Drawing.Point(460, 482)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(170, 32)
        Me.btnCreate.TabIndex = 8
        Me.btnCreate.Text = "Create JSON"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lblFooter.Location = New System.Drawing.Point(10, 488)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(440, 20)
        Me.lblFooter.Text = "Enter: Next   PgDn: Create JSON   Esc: Exit"
        '
        'EInvoiceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 524)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.lblDispatchHead)
        Me.Controls.Add(Me.lblDispatchFromName)
        Me.Controls.Add(Me.TxtDispatchFromName)
        Me.Controls.Add(Me.lblDispatchFromAdd1)
        Me.Controls.Add(Me.TxtDispatchFromAdd1)
        Me.Controls.Add(Me.lblDispatchFromAdd2)
        Me.Controls.Add(Me.TxtDispatchFromAdd2)
        Me.Controls.Add(Me.lblDispatchFromCity)
        Me.Controls.Add(Me.TxtDispatchFromCity)
        Me.Controls.Add(Me.lblDispatchFromPincode)
        Me.Controls.Add(Me.TxtDispatchFromPincode)
        Me.Controls.Add(Me.lblDispatchFromState)
        Me.Controls.Add(Me.TxtDispatchFromState)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lblFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "EInvoiceForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EInvoiceForm"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Public WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblDispatchHead As System.Windows.Forms.Label
    Friend WithEvents lblDispatchFromName As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromName As System.Windows.Forms.TextBox
    Friend WithEvents lblDispatchFromAdd1 As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents lblDispatchFromAdd2 As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents lblDispatchFromCity As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromCity As System.Windows.Forms.TextBox
    Friend WithEvents lblDispatchFromPincode As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromPincode As System.Windows.Forms.TextBox
    Friend WithEvents lblDispatchFromState As System.Windows.Forms.Label
    Public WithEvents TxtDispatchFromState As System.Windows.Forms.TextBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents lblFooter As System.Windows.Forms.Label
End Class
