<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChallanToBillConversionForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtCtoB_Date = New System.Windows.Forms.MaskedTextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtCtoB_Format = New System.Windows.Forms.TextBox()
        Me.txtCtoB_Print = New System.Windows.Forms.TextBox()
        Me.btnCtoB_Quit = New System.Windows.Forms.Button()
        Me.btnCtoB_Convert = New System.Windows.Forms.Button()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtCtoB_DueDays = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtCtoB_Date)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Controls.Add(Me.Label65)
        Me.Panel1.Controls.Add(Me.txtCtoB_Format)
        Me.Panel1.Controls.Add(Me.txtCtoB_Print)
        Me.Panel1.Controls.Add(Me.btnCtoB_Quit)
        Me.Panel1.Controls.Add(Me.btnCtoB_Convert)
        Me.Panel1.Controls.Add(Me.Label67)
        Me.Panel1.Controls.Add(Me.txtCtoB_DueDays)
        Me.Panel1.Controls.Add(Me.Label68)
        Me.Panel1.Controls.Add(Me.Label69)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 240)
        Me.Panel1.TabIndex = 0
        '
        'txtCtoB_Date
        '
        Me.txtCtoB_Date.BackColor = System.Drawing.Color.FloralWhite
        Me.txtCtoB_Date.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCtoB_Date.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCtoB_Date.ForeColor = System.Drawing.Color.Blue
        Me.txtCtoB_Date.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtCtoB_Date.Location = New System.Drawing.Point(169, 50)
        Me.txtCtoB_Date.Mask = "00-00-0000"
        Me.txtCtoB_Date.Name = "txtCtoB_Date"
        Me.txtCtoB_Date.Size = New System.Drawing.Size(134, 22)
        Me.txtCtoB_Date.TabIndex = 0
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(10, 50)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(153, 23)
        Me.Label63.TabIndex = 31
        Me.Label63.Text = "Bill Date   :"
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(10, 116)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(153, 23)
        Me.Label65.TabIndex = 21
        Me.Label65.Text = "PRINT       :"
        '
        'txtCtoB_Format
        '
        Me.txtCtoB_Format.BackColor = System.Drawing.Color.FloralWhite
        Me.txtCtoB_Format.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCtoB_Format.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCtoB_Format.ForeColor = System.Drawing.Color.Blue
        Me.txtCtoB_Format.Location = New System.Drawing.Point(169, 149)
        Me.txtCtoB_Format.Name = "txtCtoB_Format"
        Me.txtCtoB_Format.ReadOnly = True
        Me.txtCtoB_Format.Size = New System.Drawing.Size(295, 22)
        Me.txtCtoB_Format.TabIndex = 3
        Me.txtCtoB_Format.Text = "NO"
        '
        'txtCtoB_Print
        '
        Me.txtCtoB_Print.BackColor = System.Drawing.Color.FloralWhite
        Me.txtCtoB_Print.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCtoB_Print.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCtoB_Print.ForeColor = System.Drawing.Color.Blue
        Me.txtCtoB_Print.Location = New System.Drawing.Point(169, 116)
        Me.txtCtoB_Print.Name = "txtCtoB_Print"
        Me.txtCtoB_Print.ReadOnly = True
        Me.txtCtoB_Print.Size = New System.Drawing.Size(113, 22)
        Me.txtCtoB_Print.TabIndex = 2
        Me.txtCtoB_Print.Text = "NO"
        '
        'btnCtoB_Quit
        '
        Me.btnCtoB_Quit.BackColor = System.Drawing.Color.White
        Me.btnCtoB_Quit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCtoB_Quit.ForeColor = System.Drawing.Color.Blue
        Me.btnCtoB_Quit.Location = New System.Drawing.Point(271, 192)
        Me.btnCtoB_Quit.Name = "btnCtoB_Quit"
        Me.btnCtoB_Quit.Size = New System.Drawing.Size(110, 33)
        Me.btnCtoB_Quit.TabIndex = 5
        Me.btnCtoB_Quit.Text = "&Quit"
        Me.btnCtoB_Quit.UseVisualStyleBackColor = False
        '
        'btnCtoB_Convert
        '
        Me.btnCtoB_Convert.BackColor = System.Drawing.Color.White
        Me.btnCtoB_Convert.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCtoB_Convert.ForeColor = System.Drawing.Color.Blue
        Me.btnCtoB_Convert.Location = New System.Drawing.Point(95, 192)
        Me.btnCtoB_Convert.Name = "btnCtoB_Convert"
        Me.btnCtoB_Convert.Size = New System.Drawing.Size(110, 33)
        Me.btnCtoB_Convert.TabIndex = 4
        Me.btnCtoB_Convert.Text = "&Convert"
        Me.btnCtoB_Convert.UseVisualStyleBackColor = False
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(10, 83)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(153, 23)
        Me.Label67.TabIndex = 13
        Me.Label67.Text = "Due Days    :"
        '
        'txtCtoB_DueDays
        '
        Me.txtCtoB_DueDays.BackColor = System.Drawing.Color.FloralWhite
        Me.txtCtoB_DueDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCtoB_DueDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCtoB_DueDays.ForeColor = System.Drawing.Color.Blue
        Me.txtCtoB_DueDays.Location = New System.Drawing.Point(170, 83)
        Me.txtCtoB_DueDays.Name = "txtCtoB_DueDays"
        Me.txtCtoB_DueDays.Size = New System.Drawing.Size(113, 22)
        Me.txtCtoB_DueDays.TabIndex = 1
        Me.txtCtoB_DueDays.Text = "0"
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(10, 149)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(153, 23)
        Me.Label68.TabIndex = 5
        Me.Label68.Text = "Format Name :"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label69.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(0, -1)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(474, 32)
        Me.Label69.TabIndex = 4
        Me.Label69.Text = "CONVERT INTO BILL"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChallanToBillConversionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(475, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ChallanToBillConversionForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCtoB_Date As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtCtoB_Print As System.Windows.Forms.TextBox
    Friend WithEvents btnCtoB_Quit As System.Windows.Forms.Button
    Friend WithEvents btnCtoB_Convert As System.Windows.Forms.Button
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtCtoB_DueDays As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtCtoB_Format As System.Windows.Forms.TextBox
End Class
