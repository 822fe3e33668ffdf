<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BankReconciliationMainForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblBankName = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.btnrecondate = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtReconciliationdate = New System.Windows.Forms.MaskedTextBox()
        Me.lblcr = New System.Windows.Forms.Label()
        Me.lbldr = New System.Windows.Forms.Label()
        Me.LblBookCreditEntry = New System.Windows.Forms.Label()
        Me.LblBookDebitEntry = New System.Windows.Forms.Label()
        Me.Lbldebit = New System.Windows.Forms.Label()
        Me.LblCredit = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblNarra = New System.Windows.Forms.Label()
        Me.Lbl_dr = New System.Windows.Forms.Label()
        Me.Lbl_cr = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblClearedWithdrawls = New System.Windows.Forms.Label()
        Me.LblClearedDeposits = New System.Windows.Forms.Label()
        Me.LblClearDeposite = New System.Windows.Forms.Label()
        Me.Lblclrwithdrwal = New System.Windows.Forms.Label()
        Me.Lblunclwith = New System.Windows.Forms.Label()
        Me.Lbluncldepo = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.DarkBlue
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LblDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(4, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1354, 27)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(803, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'LblDate
        '
        Me.LblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDate.AutoSize = True
        Me.LblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDate.ForeColor = System.Drawing.Color.White
        Me.LblDate.Location = New System.Drawing.Point(851, 8)
        Me.LblDate.Name = "LblDate"
        Me.LblDate.Size = New System.Drawing.Size(38, 13)
        Me.LblDate.TabIndex = 1
        Me.LblDate.Text = "Label"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "BANK RECONCILIATION"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(13, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Bank :"
        '
        'LblBankName
        '
        Me.LblBankName.AutoSize = True
        Me.LblBankName.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.LblBankName.Location = New System.Drawing.Point(107, 35)
        Me.LblBankName.Name = "LblBankName"
        Me.LblBankName.Size = New System.Drawing.Size(23, 23)
        Me.LblBankName.TabIndex = 2
        Me.LblBankName.Text = "-"
        '
        'dgv
        '
        Me.dgv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Location = New System.Drawing.Point(4, 17)
        Me.dgv.Name = "dgv"
        Me.dgv.Size = New System.Drawing.Size(1125, 228)
        Me.dgv.TabIndex = 3
        '
        'btnrecondate
        '
        Me.btnrecondate.BackColor = System.Drawing.Color.Red
        Me.btnrecondate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnrecondate.ForeColor = System.Drawing.Color.White
        Me.btnrecondate.Location = New System.Drawing.Point(534, 525)
        Me.btnrecondate.Name = "btnrecondate"
        Me.btnrecondate.Size = New System.Drawing.Size(74, 31)
        Me.btnrecondate.TabIndex = 2
        Me.btnrecondate.Text = "Save"
        Me.btnrecondate.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(8, 528)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(283, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Reconciliation Date :"
        '
        'TxtReconciliationdate
        '
        Me.TxtReconciliationdate.BackColor = System.Drawing.SystemColors.GrayText
        Me.TxtReconciliationdate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtReconciliationdate.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.TxtReconciliationdate.ForeColor = System.Drawing.Color.White
        Me.TxtReconciliationdate.Location = New System.Drawing.Point(336, 525)
        Me.TxtReconciliationdate.Mask = "00/00/0000"
        Me.TxtReconciliationdate.Name = "TxtReconciliationdate"
        Me.TxtReconciliationdate.Size = New System.Drawing.Size(177, 24)
        Me.TxtReconciliationdate.TabIndex = 1
        Me.TxtReconciliationdate.ValidatingType = GetType(Date)
        '
        'lblcr
        '
        Me.lblcr.AutoSize = True
        Me.lblcr.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.lblcr.ForeColor = System.Drawing.Color.Green
        Me.lblcr.Location = New System.Drawing.Point(342, 91)
        Me.lblcr.Name = "lblcr"
        Me.lblcr.Size = New System.Drawing.Size(32, 17)
        Me.lblcr.TabIndex = 32
        Me.lblcr.Text = "Cr."
        '
        'lbldr
        '
        Me.lbldr.AutoSize = True
        Me.lbldr.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.lbldr.ForeColor = System.Drawing.Color.Green
        Me.lbldr.Location = New System.Drawing.Point(342, 68)
        Me.lbldr.Name = "lbldr"
        Me.lbldr.Size = New System.Drawing.Size(32, 17)
        Me.lbldr.TabIndex = 31
        Me.lbldr.Text = "Dr."
        '
        'LblBookCreditEntry
        '
        Me.LblBookCreditEntry.AutoSize = True
        Me.LblBookCreditEntry.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblBookCreditEntry.Location = New System.Drawing.Point(14, 91)
        Me.LblBookCreditEntry.Name = "LblBookCreditEntry"
        Me.LblBookCreditEntry.Size = New System.Drawing.Size(240, 17)
        Me.LblBookCreditEntry.TabIndex = 30
        Me.LblBookCreditEntry.Text = "Bank Book Credit Entry      :"
        '
        'LblBookDebitEntry
        '
        Me.LblBookDebitEntry.AutoSize = True
        Me.LblBookDebitEntry.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblBookDebitEntry.Location = New System.Drawing.Point(14, 68)
        Me.LblBookDebitEntry.Name = "LblBookDebitEntry"
        Me.LblBookDebitEntry.Size = New System.Drawing.Size(240, 17)
        Me.LblBookDebitEntry.TabIndex = 29
        Me.LblBookDebitEntry.Text = "Bank Book Debit Entry       :"
        '
        'Lbldebit
        '
        Me.Lbldebit.AutoSize = True
        Me.Lbldebit.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Lbldebit.ForeColor = System.Drawing.Color.Fuchsia
        Me.Lbldebit.Location = New System.Drawing.Point(271, 68)
        Me.Lbldebit.Name = "Lbldebit"
        Me.Lbldebit.Size = New System.Drawing.Size(16, 17)
        Me.Lbldebit.TabIndex = 33
        Me.Lbldebit.Text = "-"
        '
        'LblCredit
        '
        Me.LblCredit.AutoSize = True
        Me.LblCredit.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblCredit.ForeColor = System.Drawing.Color.Fuchsia
        Me.LblCredit.Location = New System.Drawing.Point(271, 91)
        Me.LblCredit.Name = "LblCredit"
        Me.LblCredit.Size = New System.Drawing.Size(16, 17)
        Me.LblCredit.TabIndex = 34
        Me.LblCredit.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(11, 429)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 23)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Narration   :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(13, 461)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(179, 23)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Debit       :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(13, 495)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(179, 23)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Credit      :"
        '
        'LblNarra
        '
        Me.LblNarra.AutoSize = True
        Me.LblNarra.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.LblNarra.ForeColor = System.Drawing.Color.Blue
        Me.LblNarra.Location = New System.Drawing.Point(203, 429)
        Me.LblNarra.Name = "LblNarra"
        Me.LblNarra.Size = New System.Drawing.Size(23, 23)
        Me.LblNarra.TabIndex = 38
        Me.LblNarra.Text = "-"
        '
        'Lbl_dr
        '
        Me.Lbl_dr.AutoSize = True
        Me.Lbl_dr.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Lbl_dr.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_dr.Location = New System.Drawing.Point(203, 461)
        Me.Lbl_dr.Name = "Lbl_dr"
        Me.Lbl_dr.Size = New System.Drawing.Size(23, 23)
        Me.Lbl_dr.TabIndex = 39
        Me.Lbl_dr.Text = "-"
        '
        'Lbl_cr
        '
        Me.Lbl_cr.AutoSize = True
        Me.Lbl_cr.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Lbl_cr.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_cr.Location = New System.Drawing.Point(203, 495)
        Me.Lbl_cr.Name = "Lbl_cr"
        Me.Lbl_cr.Size = New System.Drawing.Size(23, 23)
        Me.Lbl_cr.TabIndex = 40
        Me.Lbl_cr.Text = "-"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(342, 501)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 17)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Cr."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(342, 461)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 17)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Dr."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(166, 23)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Select Type:"
        '
        'LblClearedWithdrawls
        '
        Me.LblClearedWithdrawls.AutoSize = True
        Me.LblClearedWithdrawls.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblClearedWithdrawls.Location = New System.Drawing.Point(437, 93)
        Me.LblClearedWithdrawls.Name = "LblClearedWithdrawls"
        Me.LblClearedWithdrawls.Size = New System.Drawing.Size(200, 17)
        Me.LblClearedWithdrawls.TabIndex = 47
        Me.LblClearedWithdrawls.Text = "Cleared  Withdrawls    :"
        '
        'LblClearedDeposits
        '
        Me.LblClearedDeposits.AutoSize = True
        Me.LblClearedDeposits.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblClearedDeposits.Location = New System.Drawing.Point(436, 68)
        Me.LblClearedDeposits.Name = "LblClearedDeposits"
        Me.LblClearedDeposits.Size = New System.Drawing.Size(200, 17)
        Me.LblClearedDeposits.TabIndex = 46
        Me.LblClearedDeposits.Text = "Cleared  Deposits      :"
        '
        'LblClearDeposite
        '
        Me.LblClearDeposite.AutoSize = True
        Me.LblClearDeposite.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.LblClearDeposite.Location = New System.Drawing.Point(666, 68)
        Me.LblClearDeposite.Name = "LblClearDeposite"
        Me.LblClearDeposite.Size = New System.Drawing.Size(16, 17)
        Me.LblClearDeposite.TabIndex = 48
        Me.LblClearDeposite.Text = "-"
        '
        'Lblclrwithdrwal
        '
        Me.Lblclrwithdrwal.AutoSize = True
        Me.Lblclrwithdrwal.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Lblclrwithdrwal.Location = New System.Drawing.Point(666, 93)
        Me.Lblclrwithdrwal.Name = "Lblclrwithdrwal"
        Me.Lblclrwithdrwal.Size = New System.Drawing.Size(16, 17)
        Me.Lblclrwithdrwal.TabIndex = 49
        Me.Lblclrwithdrwal.Text = "-"
        '
        'Lblunclwith
        '
        Me.Lblunclwith.AutoSize = True
        Me.Lblunclwith.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Lblunclwith.Location = New System.Drawing.Point(1043, 94)
        Me.Lblunclwith.Name = "Lblunclwith"
        Me.Lblunclwith.Size = New System.Drawing.Size(16, 17)
        Me.Lblunclwith.TabIndex = 53
        Me.Lblunclwith.Text = "-"
        '
        'Lbluncldepo
        '
        Me.Lbluncldepo.AutoSize = True
        Me.Lbluncldepo.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Lbluncldepo.Location = New System.Drawing.Point(1043, 69)
        Me.Lbluncldepo.Name = "Lbluncldepo"
        Me.Lbluncldepo.Size = New System.Drawing.Size(16, 17)
        Me.Lbluncldepo.TabIndex = 52
        Me.Lbluncldepo.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(813, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(200, 17)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Uncleared  Withdrawls  :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(813, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(200, 17)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Uncleared  Deposits    :"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.dgv)
        Me.Panel2.Location = New System.Drawing.Point(15, 152)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1135, 260)
        Me.Panel2.TabIndex = 54
        '
        'TxtSearch
        '
        Me.TxtSearch.BackColor = System.Drawing.SystemColors.GrayText
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSearch.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.TxtSearch.ForeColor = System.Drawing.SystemColors.Window
        Me.TxtSearch.Location = New System.Drawing.Point(187, 125)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.ReadOnly = True
        Me.TxtSearch.Size = New System.Drawing.Size(100, 19)
        Me.TxtSearch.TabIndex = 55
        Me.TxtSearch.Text = "ALL"
        '
        'BankReconciliationMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(1162, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Lblunclwith)
        Me.Controls.Add(Me.Lbluncldepo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Lblclrwithdrwal)
        Me.Controls.Add(Me.LblClearDeposite)
        Me.Controls.Add(Me.LblClearedWithdrawls)
        Me.Controls.Add(Me.LblClearedDeposits)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Lbl_cr)
        Me.Controls.Add(Me.Lbl_dr)
        Me.Controls.Add(Me.LblNarra)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LblCredit)
        Me.Controls.Add(Me.Lbldebit)
        Me.Controls.Add(Me.lblcr)
        Me.Controls.Add(Me.lbldr)
        Me.Controls.Add(Me.LblBookCreditEntry)
        Me.Controls.Add(Me.LblBookDebitEntry)
        Me.Controls.Add(Me.TxtReconciliationdate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnrecondate)
        Me.Controls.Add(Me.LblBankName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BankReconciliationMainForm"
        Me.Text = "Bank Reconciliation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblBankName As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnrecondate As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtReconciliationdate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblcr As System.Windows.Forms.Label
    Friend WithEvents lbldr As System.Windows.Forms.Label
    Friend WithEvents LblBookCreditEntry As System.Windows.Forms.Label
    Friend WithEvents LblBookDebitEntry As System.Windows.Forms.Label
    Friend WithEvents Lbldebit As System.Windows.Forms.Label
    Friend WithEvents LblCredit As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblNarra As System.Windows.Forms.Label
    Friend WithEvents Lbl_dr As System.Windows.Forms.Label
    Friend WithEvents Lbl_cr As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblClearedWithdrawls As System.Windows.Forms.Label
    Friend WithEvents LblClearedDeposits As System.Windows.Forms.Label
    Friend WithEvents LblClearDeposite As System.Windows.Forms.Label
    Friend WithEvents Lblclrwithdrwal As System.Windows.Forms.Label
    Friend WithEvents Lblunclwith As System.Windows.Forms.Label
    Friend WithEvents Lbluncldepo As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
End Class
