Partial Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCourse = New System.Windows.Forms.TextBox()
        Me.panelControl = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSignRec = New System.Windows.Forms.TextBox()
        Me.txtSignDue = New System.Windows.Forms.TextBox()
        Me.txtRemark2 = New System.Windows.Forms.TextBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.txtAmountRec = New System.Windows.Forms.TextBox()
        Me.txtAmountExtra = New System.Windows.Forms.TextBox()
        Me.txtFeesDev = New System.Windows.Forms.TextBox()
        Me.txtAmountDue = New System.Windows.Forms.TextBox()
        Me.txtHaveRemark = New System.Windows.Forms.TextBox()
        Me.txtHaveRec = New System.Windows.Forms.TextBox()
        Me.txtClasses = New System.Windows.Forms.TextBox()
        Me.txtReportType = New System.Windows.Forms.TextBox()
        Me.txtRemarkCond = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRemarkReq = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtFeesCalculation = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.panelControl.SuspendLayout()
        Me.SuspendLayout()
        'Label10
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(26, 278)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 23)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "Courses     :"
        'txtCourse
        Me.txtCourse.BackColor = System.Drawing.Color.MintCream
        Me.txtCourse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCourse.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourse.ForeColor = System.Drawing.Color.Blue
        Me.txtCourse.Location = New System.Drawing.Point(185, 278)
        Me.txtCourse.Name = "txtCourse"
        Me.txtCourse.ReadOnly = True
        Me.txtCourse.Size = New System.Drawing.Size(128, 22)
        Me.txtCourse.TabIndex = 10
        Me.txtCourse.Text = "ALL"
        'panelControl
        Me.panelControl.BackColor = System.Drawing.Color.MintCream
        Me.panelControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelControl.Controls.Add(Me.Label5)
        Me.panelControl.Controls.Add(Me.Label7)
        Me.panelControl.Controls.Add(Me.Label6)
        Me.panelControl.Controls.Add(Me.Label2)
        Me.panelControl.Controls.Add(Me.Label8)
        Me.panelControl.Controls.Add(Me.Label12)
        Me.panelControl.Controls.Add(Me.Label1)
        Me.panelControl.Controls.Add(Me.Label9)
        Me.panelControl.Controls.Add(Me.Label10)
        Me.panelControl.Controls.Add(Me.txtSignRec)
        Me.panelControl.Controls.Add(Me.txtSignDue)
        Me.panelControl.Controls.Add(Me.txtRemark2)
        Me.panelControl.Controls.Add(Me.txtRemark)
        Me.panelControl.Controls.Add(Me.txtAmountRec)
        Me.panelControl.Controls.Add(Me.txtAmountExtra)
        Me.panelControl.Controls.Add(Me.txtFeesDev)
        Me.panelControl.Controls.Add(Me.txtAmountDue)
        Me.panelControl.Controls.Add(Me.txtHaveRemark)
        Me.panelControl.Controls.Add(Me.txtFeesCalculation)
        Me.panelControl.Controls.Add(Me.txtHaveRec)
        Me.panelControl.Controls.Add(Me.txtClasses)
        Me.panelControl.Controls.Add(Me.txtCourse)
        Me.panelControl.Controls.Add(Me.txtReportType)
        Me.panelControl.Controls.Add(Me.txtRemarkCond)
        Me.panelControl.Controls.Add(Me.Label4)
        Me.panelControl.Controls.Add(Me.Label11)
        Me.panelControl.Controls.Add(Me.txtRemarkReq)
        Me.panelControl.Controls.Add(Me.Label3)
        Me.panelControl.Controls.Add(Me.txtDateTo)
        Me.panelControl.Controls.Add(Me.Label13)
        Me.panelControl.Controls.Add(Me.txtDateFrom)
        Me.panelControl.Controls.Add(Me.Label14)
        Me.panelControl.Controls.Add(Me.btnCancel)
        Me.panelControl.Controls.Add(Me.btnEmail)
        Me.panelControl.Controls.Add(Me.btnExport)
        Me.panelControl.Controls.Add(Me.btnPrint)
        Me.panelControl.Controls.Add(Me.btnView)
        Me.panelControl.Controls.Add(Me.lblTitle)
        Me.panelControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControl.Location = New System.Drawing.Point(0, 0)
        Me.panelControl.Name = "panelControl"
        Me.panelControl.Size = New System.Drawing.Size(515, 544)
        Me.panelControl.TabIndex = 1
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(26, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 23)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "Rec.Amount  :"
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(26, 461)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 23)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "ADD Amount  :"
        'Label6
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(26, 428)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 23)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Fees Devided:"
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 23)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Due Amount  :"
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(26, 391)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 23)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "If Have Rem.:"
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 173)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "If Have Rec.:"
        'Label9
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(26, 241)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 23)
        Me.Label9.TabIndex = 67
        Me.Label9.Text = "Classes     :"
        'txtSignRec
        Me.txtSignRec.BackColor = System.Drawing.Color.MintCream
        Me.txtSignRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSignRec.ForeColor = System.Drawing.Color.Blue
        Me.txtSignRec.Location = New System.Drawing.Point(185, 140)
        Me.txtSignRec.Name = "txtSignRec"
        Me.txtSignRec.ReadOnly = True
        Me.txtSignRec.Size = New System.Drawing.Size(36, 22)
        Me.txtSignRec.TabIndex = 4
        Me.txtSignRec.Text = ">="
        Me.txtSignRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtSignDue
        Me.txtSignDue.BackColor = System.Drawing.Color.MintCream
        Me.txtSignDue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignDue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSignDue.ForeColor = System.Drawing.Color.Blue
        Me.txtSignDue.Location = New System.Drawing.Point(185, 206)
        Me.txtSignDue.Name = "txtSignDue"
        Me.txtSignDue.ReadOnly = True
        Me.txtSignDue.Size = New System.Drawing.Size(36, 22)
        Me.txtSignDue.TabIndex = 7
        Me.txtSignDue.Text = ">="
        Me.txtSignDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'txtRemark2
        Me.txtRemark2.BackColor = System.Drawing.Color.MintCream
        Me.txtRemark2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark2.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark2.Location = New System.Drawing.Point(294, 352)
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(192, 22)
        Me.txtRemark2.TabIndex = 14
        'txtRemark
        Me.txtRemark.BackColor = System.Drawing.Color.MintCream
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtRemark.Location = New System.Drawing.Point(294, 313)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(192, 22)
        Me.txtRemark.TabIndex = 12
        'txtAmountRec
        Me.txtAmountRec.BackColor = System.Drawing.Color.MintCream
        Me.txtAmountRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmountRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountRec.ForeColor = System.Drawing.Color.Blue
        Me.txtAmountRec.Location = New System.Drawing.Point(225, 140)
        Me.txtAmountRec.Name = "txtAmountRec"
        Me.txtAmountRec.Size = New System.Drawing.Size(261, 22)
        Me.txtAmountRec.TabIndex = 5
        Me.txtAmountRec.Text = "0"
        'txtAmountExtra
        Me.txtAmountExtra.BackColor = System.Drawing.Color.MintCream
        Me.txtAmountExtra.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmountExtra.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountExtra.ForeColor = System.Drawing.Color.Blue
        Me.txtAmountExtra.Location = New System.Drawing.Point(185, 461)
        Me.txtAmountExtra.Name = "txtAmountExtra"
        Me.txtAmountExtra.Size = New System.Drawing.Size(261, 22)
        Me.txtAmountExtra.TabIndex = 17
        Me.txtAmountExtra.Text = "0"
        'txtFeesDev
        Me.txtFeesDev.BackColor = System.Drawing.Color.MintCream
        Me.txtFeesDev.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFeesDev.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeesDev.ForeColor = System.Drawing.Color.Blue
        Me.txtFeesDev.Location = New System.Drawing.Point(185, 428)
        Me.txtFeesDev.Name = "txtFeesDev"
        Me.txtFeesDev.Size = New System.Drawing.Size(261, 22)
        Me.txtFeesDev.TabIndex = 16
        Me.txtFeesDev.Text = "0"
        'txtAmountDue
        Me.txtAmountDue.BackColor = System.Drawing.Color.MintCream
        Me.txtAmountDue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmountDue.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountDue.ForeColor = System.Drawing.Color.Blue
        Me.txtAmountDue.Location = New System.Drawing.Point(225, 206)
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.Size = New System.Drawing.Size(261, 22)
        Me.txtAmountDue.TabIndex = 8
        Me.txtAmountDue.Text = "0"
        'txtHaveRemark
        Me.txtHaveRemark.BackColor = System.Drawing.Color.MintCream
        Me.txtHaveRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHaveRemark.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHaveRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtHaveRemark.Location = New System.Drawing.Point(185, 391)
        Me.txtHaveRemark.Name = "txtHaveRemark"
        Me.txtHaveRemark.ReadOnly = True
        Me.txtHaveRemark.Size = New System.Drawing.Size(301, 22)
        Me.txtHaveRemark.TabIndex = 15
        Me.txtHaveRemark.Text = "DONT SHOW"
        'txtHaveRec
        Me.txtHaveRec.BackColor = System.Drawing.Color.MintCream
        Me.txtHaveRec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHaveRec.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHaveRec.ForeColor = System.Drawing.Color.Blue
        Me.txtHaveRec.Location = New System.Drawing.Point(185, 173)
        Me.txtHaveRec.Name = "txtHaveRec"
        Me.txtHaveRec.ReadOnly = True
        Me.txtHaveRec.Size = New System.Drawing.Size(301, 22)
        Me.txtHaveRec.TabIndex = 6
        Me.txtHaveRec.Text = "DONT SHOW"
        'txtClasses
        Me.txtClasses.BackColor = System.Drawing.Color.MintCream
        Me.txtClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClasses.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClasses.ForeColor = System.Drawing.Color.Blue
        Me.txtClasses.Location = New System.Drawing.Point(185, 241)
        Me.txtClasses.Name = "txtClasses"
        Me.txtClasses.ReadOnly = True
        Me.txtClasses.Size = New System.Drawing.Size(128, 22)
        Me.txtClasses.TabIndex = 9
        Me.txtClasses.Text = "ALL"
        'txtReportType
        Me.txtReportType.BackColor = System.Drawing.Color.MintCream
        Me.txtReportType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportType.ForeColor = System.Drawing.Color.Blue
        Me.txtReportType.Location = New System.Drawing.Point(185, 39)
        Me.txtReportType.Name = "txtReportType"
        Me.txtReportType.ReadOnly = True
        Me.txtReportType.Size = New System.Drawing.Size(128, 22)
        Me.txtReportType.TabIndex = 0
        Me.txtReportType.Text = "SUMMARISED"
        'txtRemarkCond
        Me.txtRemarkCond.BackColor = System.Drawing.Color.MintCream
        Me.txtRemarkCond.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkCond.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkCond.ForeColor = System.Drawing.Color.Blue
        Me.txtRemarkCond.Location = New System.Drawing.Point(185, 352)
        Me.txtRemarkCond.Name = "txtRemarkCond"
        Me.txtRemarkCond.ReadOnly = True
        Me.txtRemarkCond.Size = New System.Drawing.Size(102, 22)
        Me.txtRemarkCond.TabIndex = 13
        Me.txtRemarkCond.Text = "AND"
        'Label4
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(26, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Report Type :"
        'Label11
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(26, 352)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 23)
        Me.Label11.TabIndex = 65
        Me.Label11.Text = "            :"
        'txtRemarkReq
        Me.txtRemarkReq.BackColor = System.Drawing.Color.MintCream
        Me.txtRemarkReq.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkReq.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkReq.ForeColor = System.Drawing.Color.Blue
        Me.txtRemarkReq.Location = New System.Drawing.Point(185, 313)
        Me.txtRemarkReq.Name = "txtRemarkReq"
        Me.txtRemarkReq.ReadOnly = True
        Me.txtRemarkReq.Size = New System.Drawing.Size(102, 22)
        Me.txtRemarkReq.TabIndex = 11
        Me.txtRemarkReq.Text = "NOT REQ."
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 23)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Remark      :"
        'txtDateTo
        Me.txtDateTo.BackColor = System.Drawing.Color.MintCream
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.Blue
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(372, 72)
        Me.txtDateTo.Mask = "00-00-0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(114, 22)
        Me.txtDateTo.TabIndex = 2
        'Label13
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(310, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "To :"
        'txtDateFrom
        Me.txtDateFrom.BackColor = System.Drawing.Color.MintCream
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(185, 72)
        Me.txtDateFrom.Mask = "00-00-0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(114, 22)
        Me.txtDateFrom.TabIndex = 1
        'Label14
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(26, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 23)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "Receipt From:"
        'btnCancel
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(394, 494)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 33)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "&CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = False
        'btnEmail
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(304, 494)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(85, 33)
        Me.btnEmail.TabIndex = 21
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        'btnExport
        Me.btnExport.BackColor = System.Drawing.Color.White
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Blue
        Me.btnExport.Location = New System.Drawing.Point(214, 494)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(85, 33)
        Me.btnExport.TabIndex = 20
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = False
        'btnPrint
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(124, 494)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(85, 33)
        Me.btnPrint.TabIndex = 19
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        'btnView
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(34, 494)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(85, 33)
        Me.btnView.TabIndex = 18
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        'lblTitle
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(513, 30)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "CONTROLS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtFeesCalculation
        Me.txtFeesCalculation.BackColor = System.Drawing.Color.MintCream
        Me.txtFeesCalculation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFeesCalculation.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeesCalculation.ForeColor = System.Drawing.Color.Blue
        Me.txtFeesCalculation.Location = New System.Drawing.Point(185, 106)
        Me.txtFeesCalculation.Name = "txtFeesCalculation"
        Me.txtFeesCalculation.ReadOnly = True
        Me.txtFeesCalculation.Size = New System.Drawing.Size(301, 22)
        Me.txtFeesCalculation.TabIndex = 3
        Me.txtFeesCalculation.Text = "YES"
        'Label12
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(26, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 23)
        Me.Label12.TabIndex = 67
        Me.Label12.Text = "FEES Calcul.:"
        'SchoolOutStandingEmiForm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(515, 544)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "SchoolOutStandingEmiForm"
        Me.panelControl.ResumeLayout(False)
        Me.panelControl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCourse As System.Windows.Forms.TextBox
    Friend WithEvents panelControl As System.Windows.Forms.Panel
End Class
