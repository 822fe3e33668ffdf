<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddMappingForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.BtnLedger = New WavesButton()
        Me.LblLedgerName = New System.Windows.Forms.Label()
        Me.BtnMachine = New WavesButton()
        Me.LblMachine = New System.Windows.Forms.Label()
        Me.LblType = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.BtnSave = New WavesButton()
        Me.BtnCancle = New WavesButton()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(460, 40)
        Me.LblTitle.Text = "Add POS Machine Mapping"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnLedger
        '
        Me.BtnLedger.BackColor = System.Drawing.Color.DodgerBlue
        Me.BtnLedger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLedger.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.BtnLedger.ForeColor = System.Drawing.Color.White
        Me.BtnLedger.Location = New System.Drawing.Point(15, 55)
        Me.BtnLedger.Name = "BtnLedger"
        Me.BtnLedger.Size = New System.Drawing.Size(130, 35)
        Me.BtnLedger.TabIndex = 0
        Me.BtnLedger.Text = "Ledger"
        Me.BtnLedger.UseVisualStyleBackColor = False
        '
        'LblLedgerName
        '
        Me.LblLedgerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblLedgerName.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.LblLedgerName.Location = New System.Drawing.Point(155, 55)
        Me.LblLedgerName.Name = "LblLedgerName"
        Me.LblLedgerName.Size = New System.Drawing.Size(290, 35)
        Me.LblLedgerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnMachine
        '
        Me.BtnMachine.BackColor = System.Drawing.Color.DodgerBlue
        Me.BtnMachine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMachine.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.BtnMachine.ForeColor = System.Drawing.Color.White
        Me.BtnMachine.Location = New System.Drawing.Point(15, 100)
        Me.BtnMachine.Name = "BtnMachine"
        Me.BtnMachine.Size = New System.Drawing.Size(130, 35)
        Me.BtnMachine.TabIndex = 1
        Me.BtnMachine.Text = "Machine"
        Me.BtnMachine.UseVisualStyleBackColor = False
        '
        'LblMachine
        '
        Me.LblMachine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMachine.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.LblMachine.Location = New System.Drawing.Point(155, 100)
        Me.LblMachine.Name = "LblMachine"
        Me.LblMachine.Size = New System.Drawing.Size(290, 35)
        Me.LblMachine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblType
        '
        Me.LblType.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.LblType.Location = New System.Drawing.Point(15, 145)
        Me.LblType.Name = "LblType"
        Me.LblType.Size = New System.Drawing.Size(130, 30)
        Me.LblType.Text = "Type"
        Me.LblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.ComboBox1.Items.AddRange(New Object() {"CARD", "UPI QR"})
        Me.ComboBox1.Location = New System.Drawing.Point(155, 145)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(290, 30)
        Me.ComboBox1.TabIndex = 2
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.Color.DarkGreen
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSave.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.BtnSave.ForeColor = System.Drawing.Color.White
        Me.BtnSave.Location = New System.Drawing.Point(155, 195)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(140, 40)
        Me.BtnSave.TabIndex = 3
        Me.BtnSave.Text = "&Save"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnCancle
        '
        Me.BtnCancle.BackColor = System.Drawing.Color.White
        Me.BtnCancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancle.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.BtnCancle.ForeColor = System.Drawing.Color.Blue
        Me.BtnCancle.Location = New System.Drawing.Point(305, 195)
        Me.BtnCancle.Name = "BtnCancle"
        Me.BtnCancle.Size = New System.Drawing.Size(140, 40)
        Me.BtnCancle.TabIndex = 4
        Me.BtnCancle.Text = "&Cancel"
        Me.BtnCancle.UseVisualStyleBackColor = False
        '
        'AddMappingForm
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.BtnCancle)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.LblType)
        Me.Controls.Add(Me.LblMachine)
        Me.Controls.Add(Me.BtnMachine)
        Me.Controls.Add(Me.LblLedgerName)
        Me.Controls.Add(Me.BtnLedger)
        Me.Controls.Add(Me.LblTitle)
        Me.Name = "AddMappingForm"
        Me.Size = New System.Drawing.Size(460, 250)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents BtnLedger As WavesButton
    Friend WithEvents LblLedgerName As System.Windows.Forms.Label
    Friend WithEvents BtnMachine As WavesButton
    Friend WithEvents LblMachine As System.Windows.Forms.Label
    Friend WithEvents LblType As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents BtnSave As WavesButton
    Friend WithEvents BtnCancle As WavesButton
End Class
