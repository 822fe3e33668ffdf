<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InterestForm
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
        Me.TxtInterest = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtCreditDaysFromBill = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.panelControlReport = New System.Windows.Forms.Panel()
        Me.TxtTDS = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtTDSInclusive = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtCreditDays = New System.Windows.Forms.TextBox()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.panelControlReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtInterest
        '
        Me.TxtInterest.BackColor = System.Drawing.Color.LightCyan
        Me.TxtInterest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtInterest.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtInterest.ForeColor = System.Drawing.Color.Navy
        Me.TxtInterest.Location = New System.Drawing.Point(307, 123)
        Me.TxtInterest.Name = "TxtInterest"
        Me.TxtInterest.Size = New System.Drawing.Size(114, 22)
        Me.TxtInterest.TabIndex = 2
        Me.TxtInterest.Text = "24.00"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(38, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(263, 23)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Interest % :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 161)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(263, 23)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Credit Days from Bill :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCreditDaysFromBill
        '
        Me.TxtCreditDaysFromBill.BackColor = System.Drawing.Color.LightCyan
        Me.TxtCreditDaysFromBill.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCreditDaysFromBill.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCreditDaysFromBill.ForeColor = System.Drawing.Color.Navy
        Me.TxtCreditDaysFromBill.Location = New System.Drawing.Point(307, 161)
        Me.TxtCreditDaysFromBill.Name = "TxtCreditDaysFromBill"
        Me.TxtCreditDaysFromBill.ReadOnly = True
        Me.TxtCreditDaysFromBill.Size = New System.Drawing.Size(114, 22)
        Me.TxtCreditDaysFromBill.TabIndex = 3
        Me.TxtCreditDaysFromBill.Text = "YES"
        '
        'panelControlReport
        '
        Me.panelControlReport.BackColor = System.Drawing.Color.LightCyan
        Me.panelControlReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControlReport.Controls.Add(Me.TxtInterest)
        Me.panelControlReport.Controls.Add(Me.Label3)
        Me.panelControlReport.Controls.Add(Me.Label4)
        Me.panelControlReport.Controls.Add(Me.TxtCreditDaysFromBill)
        Me.panelControlReport.Controls.Add(Me.TxtTDS)
        Me.panelControlReport.Controls.Add(Me.Label2)
        Me.panelControlReport.Controls.Add(Me.Label11)
        Me.panelControlReport.Controls.Add(Me.TxtTDSInclusive)
        Me.panelControlReport.Controls.Add(Me.Label12)
        Me.panelControlReport.Controls.Add(Me.TxtCreditDays)
        Me.panelControlReport.Controls.Add(Me.txtDateTo)
        Me.panelControlReport.Controls.Add(Me.Label13)
        Me.panelControlReport.Controls.Add(Me.txtDateFrom)
        Me.panelControlReport.Controls.Add(Me.Label14)
        Me.panelControlReport.Controls.Add(Me.lblTitle)
        Me.panelControlReport.Controls.Add(Me.BtnCancel)
        Me.panelControlReport.Controls.Add(Me.BtnOk)
        Me.panelControlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControlReport.Location = New System.Drawing.Point(0, 0)
        Me.panelControlReport.Name = "panelControlReport"
        Me.panelControlReport.Size = New System.Drawing.Size(578, 358)
        Me.panelControlReport.TabIndex = 1
        '
        'TxtTDS
        '
        Me.TxtTDS.BackColor = System.Drawing.Color.LightCyan
        Me.TxtTDS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTDS.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTDS.ForeColor = System.Drawing.Color.Navy
        Me.TxtTDS.Location = New System.Drawing.Point(307, 237)
        Me.TxtTDS.Name = "TxtTDS"
        Me.TxtTDS.Size = New System.Drawing.Size(114, 22)
        Me.TxtTDS.TabIndex = 5
        Me.TxtTDS.Text = "0.00"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(38, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(263, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "TDS % :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(38, 199)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(263, 23)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Default Credit Days :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTDSInclusive
        '
        Me.TxtTDSInclusive.BackColor = System.Drawing.Color.LightCyan
        Me.TxtTDSInclusive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTDSInclusive.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTDSInclusive.ForeColor = System.Drawing.Color.Navy
        Me.TxtTDSInclusive.Location = New System.Drawing.Point(307, 275)
        Me.TxtTDSInclusive.Name = "TxtTDSInclusive"
        Me.TxtTDSInclusive.ReadOnly = True
        Me.TxtTDSInclusive.Size = New System.Drawing.Size(114, 22)
        Me.TxtTDSInclusive.TabIndex = 6
        Me.TxtTDSInclusive.Text = "YES"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(38, 275)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(263, 23)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "TDS Inclusive :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCreditDays
        '
        Me.TxtCreditDays.BackColor = System.Drawing.Color.LightCyan
        Me.TxtCreditDays.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCreditDays.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCreditDays.ForeColor = System.Drawing.Color.Navy
        Me.TxtCreditDays.Location = New System.Drawing.Point(307, 199)
        Me.TxtCreditDays.Name = "TxtCreditDays"
        Me.TxtCreditDays.Size = New System.Drawing.Size(114, 22)
        Me.TxtCreditDays.TabIndex = 4
        Me.TxtCreditDays.Text = "0"
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Navy
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(307, 85)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(38, 85)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(263, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Date To :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.LightCyan
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Navy
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(307, 47)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(38, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(263, 23)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Date From :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(576, 32)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "INTEREST CALCULATION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.White
        Me.BtnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.Blue
        Me.BtnCancel.Location = New System.Drawing.Point(306, 309)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(93, 33)
        Me.BtnCancel.TabIndex = 8
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'BtnOk
        '
        Me.BtnOk.BackColor = System.Drawing.Color.White
        Me.BtnOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOk.ForeColor = System.Drawing.Color.Blue
        Me.BtnOk.Location = New System.Drawing.Point(180, 309)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(93, 33)
        Me.BtnOk.TabIndex = 7
        Me.BtnOk.Text = "&Ok"
        Me.BtnOk.UseVisualStyleBackColor = False
        '
        'InterestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(578, 358)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControlReport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "InterestForm"
        Me.panelControlReport.ResumeLayout(False)
        Me.panelControlReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TxtInterest As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TxtCreditDaysFromBill As TextBox
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents TxtTDS As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TxtTDSInclusive As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TxtCreditDays As TextBox
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnOk As Button
End Class
