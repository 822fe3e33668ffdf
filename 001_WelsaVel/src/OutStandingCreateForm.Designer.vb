<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutStandingCreateForm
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
        Me.lblAdjustAmount = New System.Windows.Forms.Label()
        Me.lblHedCountry = New System.Windows.Forms.Label()
        Me.lblHedAdd1 = New System.Windows.Forms.Label()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.panelAdjAmt = New System.Windows.Forms.Panel()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblHedState = New System.Windows.Forms.Label()
        Me.lblReferance = New System.Windows.Forms.Label()
        Me.panelRef = New System.Windows.Forms.Panel()
        Me.lblInvoiceNoDispl = New System.Windows.Forms.Label()
        Me.lblPartyName = New System.Windows.Forms.Label()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.lblHedStatus = New System.Windows.Forms.Label()
        Me.lblHedAdd2 = New System.Windows.Forms.Label()
        Me.panelBalance = New System.Windows.Forms.Panel()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblPending = New System.Windows.Forms.Label()
        Me.lblAdjusted = New System.Windows.Forms.Label()
        Me.txtAdjType = New System.Windows.Forms.TextBox()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblHedAnnDate = New System.Windows.Forms.Label()
        Me.lblHedMarStat = New System.Windows.Forms.Label()
        Me.lblHedDOB = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.panelRemark = New System.Windows.Forms.Panel()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtRef = New System.Windows.Forms.TextBox()
        Me.txtTask = New System.Windows.Forms.TextBox()
        Me.txtAdjAmount = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAdjustAmount
        '
        Me.lblAdjustAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAdjustAmount.Location = New System.Drawing.Point(499, 4)
        Me.lblAdjustAmount.Name = "lblAdjustAmount"
        Me.lblAdjustAmount.Size = New System.Drawing.Size(165, 18)
        Me.lblAdjustAmount.TabIndex = 5
        Me.lblAdjustAmount.Text = "ADJUST AMOUNT"
        Me.lblAdjustAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedCountry
        '
        Me.lblHedCountry.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedCountry.Location = New System.Drawing.Point(9, 119)
        Me.lblHedCountry.Name = "lblHedCountry"
        Me.lblHedCountry.Size = New System.Drawing.Size(142, 24)
        Me.lblHedCountry.TabIndex = 68
        Me.lblHedCountry.Text = "Phone      :"
        Me.lblHedCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd1
        '
        Me.lblHedAdd1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd1.Location = New System.Drawing.Point(9, 38)
        Me.lblHedAdd1.Name = "lblHedAdd1"
        Me.lblHedAdd1.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd1.TabIndex = 61
        Me.lblHedAdd1.Text = "Party Name :"
        Me.lblHedAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemark
        '
        Me.lblRemark.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemark.Location = New System.Drawing.Point(664, 4)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(107, 18)
        Me.lblRemark.TabIndex = 6
        Me.lblRemark.Text = "REMARK"
        Me.lblRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBalance
        '
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBalance.Location = New System.Drawing.Point(771, 4)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(163, 18)
        Me.lblBalance.TabIndex = 4
        Me.lblBalance.Text = "BALANCE"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1094, 28)
        Me.lblTitle.TabIndex = 22
        Me.lblTitle.Text = "ADJUSTMENT"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd.Location = New System.Drawing.Point(153, 65)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(447, 24)
        Me.lblAdd.TabIndex = 57
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAdjAmt
        '
        Me.panelAdjAmt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelAdjAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAdjAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAdjAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAdjAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAdjAmt.Location = New System.Drawing.Point(505, 89)
        Me.panelAdjAmt.Name = "panelAdjAmt"
        Me.panelAdjAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAdjAmt.Size = New System.Drawing.Size(1, 313)
        Me.panelAdjAmt.TabIndex = 30
        Me.panelAdjAmt.Text = "Frame10"
        '
        'lblContact
        '
        Me.lblContact.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContact.ForeColor = System.Drawing.Color.Blue
        Me.lblContact.Location = New System.Drawing.Point(153, 92)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(447, 24)
        Me.lblContact.TabIndex = 58
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedState
        '
        Me.lblHedState.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedState.Location = New System.Drawing.Point(9, 92)
        Me.lblHedState.Name = "lblHedState"
        Me.lblHedState.Size = New System.Drawing.Size(142, 24)
        Me.lblHedState.TabIndex = 67
        Me.lblHedState.Text = "Contact    :"
        Me.lblHedState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReferance
        '
        Me.lblReferance.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblReferance.Location = New System.Drawing.Point(135, 4)
        Me.lblReferance.Name = "lblReferance"
        Me.lblReferance.Size = New System.Drawing.Size(256, 18)
        Me.lblReferance.TabIndex = 1
        Me.lblReferance.Text = "REF."
        Me.lblReferance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRef
        '
        Me.panelRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRef.Location = New System.Drawing.Point(153, 89)
        Me.panelRef.Name = "panelRef"
        Me.panelRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRef.Size = New System.Drawing.Size(1, 313)
        Me.panelRef.TabIndex = 27
        Me.panelRef.Text = "Frame10"
        '
        'lblInvoiceNoDispl
        '
        Me.lblInvoiceNoDispl.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceNoDispl.ForeColor = System.Drawing.Color.Blue
        Me.lblInvoiceNoDispl.Location = New System.Drawing.Point(17, 6)
        Me.lblInvoiceNoDispl.Name = "lblInvoiceNoDispl"
        Me.lblInvoiceNoDispl.Size = New System.Drawing.Size(575, 24)
        Me.lblInvoiceNoDispl.TabIndex = 56
        Me.lblInvoiceNoDispl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPartyName
        '
        Me.lblPartyName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyName.Location = New System.Drawing.Point(153, 38)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.Size = New System.Drawing.Size(447, 24)
        Me.lblPartyName.TabIndex = 56
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTask
        '
        Me.lblTask.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTask.Location = New System.Drawing.Point(6, 4)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(129, 18)
        Me.lblTask.TabIndex = 0
        Me.lblTask.Text = "TASK"
        Me.lblTask.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedStatus
        '
        Me.lblHedStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedStatus.Location = New System.Drawing.Point(486, 116)
        Me.lblHedStatus.Name = "lblHedStatus"
        Me.lblHedStatus.Size = New System.Drawing.Size(120, 26)
        Me.lblHedStatus.TabIndex = 66
        Me.lblHedStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedAdd2
        '
        Me.lblHedAdd2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAdd2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAdd2.Location = New System.Drawing.Point(9, 65)
        Me.lblHedAdd2.Name = "lblHedAdd2"
        Me.lblHedAdd2.Size = New System.Drawing.Size(142, 24)
        Me.lblHedAdd2.TabIndex = 62
        Me.lblHedAdd2.Text = "Address    :"
        Me.lblHedAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBalance
        '
        Me.panelBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBalance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelBalance.Location = New System.Drawing.Point(773, 89)
        Me.panelBalance.Name = "panelBalance"
        Me.panelBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBalance.Size = New System.Drawing.Size(1, 313)
        Me.panelBalance.TabIndex = 26
        Me.panelBalance.Text = "Frame10"
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(664, 3)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(118, 22)
        Me.txtRemark.TabIndex = 11
        Me.txtRemark.Text = "Remark"
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Blue
        Me.lblAmount.Location = New System.Drawing.Point(727, 2)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(214, 24)
        Me.lblAmount.TabIndex = 76
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPending
        '
        Me.lblPending.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPending.ForeColor = System.Drawing.Color.Blue
        Me.lblPending.Location = New System.Drawing.Point(727, 54)
        Me.lblPending.Name = "lblPending"
        Me.lblPending.Size = New System.Drawing.Size(214, 24)
        Me.lblPending.TabIndex = 73
        Me.lblPending.Text = "0.00"
        Me.lblPending.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdjusted
        '
        Me.lblAdjusted.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjusted.ForeColor = System.Drawing.Color.Blue
        Me.lblAdjusted.Location = New System.Drawing.Point(727, 27)
        Me.lblAdjusted.Name = "lblAdjusted"
        Me.lblAdjusted.Size = New System.Drawing.Size(214, 24)
        Me.lblAdjusted.TabIndex = 72
        Me.lblAdjusted.Text = "0.00"
        Me.lblAdjusted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAdjType
        '
        Me.txtAdjType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdjType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjType.ForeColor = System.Drawing.Color.Blue
        Me.txtAdjType.Location = New System.Drawing.Point(635, 2)
        Me.txtAdjType.Name = "txtAdjType"
        Me.txtAdjType.ReadOnly = True
        Me.txtAdjType.Size = New System.Drawing.Size(32, 22)
        Me.txtAdjType.TabIndex = 9
        Me.txtAdjType.Text = "Dr"
        Me.txtAdjType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblAmount)
        Me.panelFooter.Controls.Add(Me.lblPending)
        Me.panelFooter.Controls.Add(Me.lblAdjusted)
        Me.panelFooter.Controls.Add(Me.lblHedAnnDate)
        Me.panelFooter.Controls.Add(Me.lblHedMarStat)
        Me.panelFooter.Controls.Add(Me.lblHedDOB)
        Me.panelFooter.Controls.Add(Me.lblPhone)
        Me.panelFooter.Controls.Add(Me.lblContact)
        Me.panelFooter.Controls.Add(Me.lblHedCountry)
        Me.panelFooter.Controls.Add(Me.lblAdd)
        Me.panelFooter.Controls.Add(Me.lblHedState)
        Me.panelFooter.Controls.Add(Me.lblInvoiceNoDispl)
        Me.panelFooter.Controls.Add(Me.lblPartyName)
        Me.panelFooter.Controls.Add(Me.lblHedStatus)
        Me.panelFooter.Controls.Add(Me.lblHedAdd2)
        Me.panelFooter.Controls.Add(Me.lblHedAdd1)
        Me.panelFooter.Location = New System.Drawing.Point(5, 336)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(949, 150)
        Me.panelFooter.TabIndex = 24
        '
        'lblHedAnnDate
        '
        Me.lblHedAnnDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedAnnDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedAnnDate.Location = New System.Drawing.Point(606, 54)
        Me.lblHedAnnDate.Name = "lblHedAnnDate"
        Me.lblHedAnnDate.Size = New System.Drawing.Size(120, 26)
        Me.lblHedAnnDate.TabIndex = 69
        Me.lblHedAnnDate.Text = "Pending  :"
        Me.lblHedAnnDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedMarStat
        '
        Me.lblHedMarStat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedMarStat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedMarStat.Location = New System.Drawing.Point(606, 27)
        Me.lblHedMarStat.Name = "lblHedMarStat"
        Me.lblHedMarStat.Size = New System.Drawing.Size(120, 26)
        Me.lblHedMarStat.TabIndex = 64
        Me.lblHedMarStat.Text = "Adjusted :"
        Me.lblHedMarStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedDOB
        '
        Me.lblHedDOB.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDOB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHedDOB.Location = New System.Drawing.Point(606, 0)
        Me.lblHedDOB.Name = "lblHedDOB"
        Me.lblHedDOB.Size = New System.Drawing.Size(120, 24)
        Me.lblHedDOB.TabIndex = 63
        Me.lblHedDOB.Text = "Amount   :"
        Me.lblHedDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.ForeColor = System.Drawing.Color.Blue
        Me.lblPhone.Location = New System.Drawing.Point(153, 119)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(447, 24)
        Me.lblPhone.TabIndex = 59
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRemark
        '
        Me.panelRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRemark.Location = New System.Drawing.Point(665, 89)
        Me.panelRemark.Name = "panelRemark"
        Me.panelRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRemark.Size = New System.Drawing.Size(1, 313)
        Me.panelRemark.TabIndex = 31
        Me.panelRemark.Text = "Frame10"
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblRemark)
        Me.panelHeader.Controls.Add(Me.lblAdjustAmount)
        Me.panelHeader.Controls.Add(Me.lblBalance)
        Me.panelHeader.Controls.Add(Me.lblReferance)
        Me.panelHeader.Controls.Add(Me.lblTask)
        Me.panelHeader.Location = New System.Drawing.Point(4, 53)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(953, 29)
        Me.panelHeader.TabIndex = 23
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtRemark)
        Me.panelDGV.Controls.Add(Me.txtAdjType)
        Me.panelDGV.Controls.Add(Me.txtRef)
        Me.panelDGV.Controls.Add(Me.txtTask)
        Me.panelDGV.Controls.Add(Me.txtAdjAmount)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(4, 121)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(949, 92)
        Me.panelDGV.TabIndex = 25
        '
        'txtRef
        '
        Me.txtRef.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRef.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRef.ForeColor = System.Drawing.Color.Blue
        Me.txtRef.Location = New System.Drawing.Point(109, 3)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(130, 22)
        Me.txtRef.TabIndex = 6
        '
        'txtTask
        '
        Me.txtTask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTask.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTask.ForeColor = System.Drawing.Color.Blue
        Me.txtTask.Location = New System.Drawing.Point(6, 2)
        Me.txtTask.Name = "txtTask"
        Me.txtTask.ReadOnly = True
        Me.txtTask.Size = New System.Drawing.Size(148, 22)
        Me.txtTask.TabIndex = 5
        Me.txtTask.Text = "ADJUST"
        '
        'txtAdjAmount
        '
        Me.txtAdjAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdjAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAdjAmount.Location = New System.Drawing.Point(503, 2)
        Me.txtAdjAmount.Name = "txtAdjAmount"
        Me.txtAdjAmount.Size = New System.Drawing.Size(132, 22)
        Me.txtAdjAmount.TabIndex = 4
        Me.txtAdjAmount.Text = "0.00"
        Me.txtAdjAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(11, 26)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(240, 50)
        Me.DGV.TabIndex = 0
        '
        'OutStandingCreateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1094, 498)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelAdjAmt)
        Me.Controls.Add(Me.panelRef)
        Me.Controls.Add(Me.panelBalance)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelRemark)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelDGV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OutStandingCreateForm"
        Me.panelFooter.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAdjustAmount As System.Windows.Forms.Label
    Friend WithEvents lblHedCountry As System.Windows.Forms.Label
    Friend WithEvents lblHedAdd1 As System.Windows.Forms.Label
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Public WithEvents panelAdjAmt As System.Windows.Forms.Panel
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents lblHedState As System.Windows.Forms.Label
    Friend WithEvents lblReferance As System.Windows.Forms.Label
    Public WithEvents panelRef As System.Windows.Forms.Panel
    Friend WithEvents lblInvoiceNoDispl As System.Windows.Forms.Label
    Friend WithEvents lblPartyName As System.Windows.Forms.Label
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents lblHedStatus As System.Windows.Forms.Label
    Friend WithEvents lblHedAdd2 As System.Windows.Forms.Label
    Public WithEvents panelBalance As System.Windows.Forms.Panel
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblPending As System.Windows.Forms.Label
    Friend WithEvents lblAdjusted As System.Windows.Forms.Label
    Friend WithEvents txtAdjType As System.Windows.Forms.TextBox
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents lblHedAnnDate As System.Windows.Forms.Label
    Friend WithEvents lblHedMarStat As System.Windows.Forms.Label
    Friend WithEvents lblHedDOB As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Public WithEvents panelRemark As System.Windows.Forms.Panel
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents panelDGV As System.Windows.Forms.Panel
    Friend WithEvents txtTask As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjAmount As System.Windows.Forms.TextBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
End Class
