''' <summary>
''' Lists one party's open bills for one of three calling entry forms. For each row the user either
''' adjusts part of the entered amount against an existing bill or records a new reference, until
''' nothing is left to allocate. Load_OutStanding copies the caller's table into myDt, fills the
''' grid, and sums what is already allocated into lblAdjusted and lblPending. Key handlers open edit
''' boxes over the current row. Committing calls Update_MyDt, which writes into the caller's own
''' table, then Load_OutStanding to recopy it, then AdjAmount_Update, which hands control back to
''' the caller once pending reaches zero. meLoadFrom, the party fields, myDrCr, entVch and
''' lblAmount.Text must all be set before the form loads, because Load reads them at once.
''' </summary>
Public Class OutstandingAdjustForm
    ''' <summary>
    ''' meLoadFrom picks the caller and must be exactly "VoucherEntryForm", "AccountSingleEntryForm"
    ''' or "transactionform" for any data to load or be written back. meLoadAs "pending" hides the
    ''' adjust column and its header.
    ''' </summary>
    Public meLoadAs As String, meLoadFrom As String, meFocusTo As Object
    ''' <summary>
    ''' Working copy of the caller's table, replaced on every Load_OutStanding. Edits are never made
    ''' here; Update_MyDt writes to the caller's table, and the next reload copies the change back
    ''' in.
    ''' </summary>
    Public myDt As DataTable
    ''' <summary>
    ''' "Dr" or "Cr": the side of the amount being allocated. Rows on this side add to the adjusted
    ''' total, rows on the other side subtract from it, and new references take this side's sign.
    ''' </summary>
    Public myDrCr As String
    ''' <summary>
    ''' "new" while an invoice row is being entered and "old" while an existing bill is being
    ''' adjusted. Update_MyDt branches on it.
    ''' </summary>
    Private myRef As String
    ''' <summary>
    ''' myPartyCode filters the grid to one party. All five values are copied into every
    ''' new-reference row that Update_MyDt or CheckFor_NewRefOnExit writes.
    ''' </summary>
    Public myPartyCode As String, myPartyGroup As String, myPartyMr As String, myPartyArea As String, myPartyRout As String
    ''' <summary>
    ''' Number of the voucher being entered. It filters rows on the entVch column and marks which
    ''' grid rows belong to the entry in progress.
    ''' </summary>
    Public entVch As Double
    ''' <summary>
    ''' Grid row index saved on each key press. DGV_KeyPress uses it to place the edit boxes, and
    ''' AdjAmount_Update uses it to move to the next row.
    ''' </summary>
    Dim rowIndex As Int32
    ''' <summary>
    ''' Comma-joined vcn list built by AdjAmount_Update for the caller's remark box.
    ''' </summary>
    Dim Remark As String = String.Empty

    Public Sub New()
        InitializeComponent()
        ' Makes the form an MDI child of MainMdi; mainform.Show runs before Load fires.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub OutstandingAdjustListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Defaults to the new-reference mode until a key handler picks one.
        myRef = "new"
        ' AlignMe must run first, because Create_Column (called inside Load_OutStanding) copies
        ' the header label widths AlignMe computes into the grid column widths.
        Call AlignMe()
        Call Load_OutStanding()
    End Sub

    Sub AlignMe()
        If meLoadFrom = "transactionform" Then
            Me.Height = 460
        Else
            Me.Height = 460
        End If

        ' Form width is the main area less 40. Left is ((mainwidth - (mainwidth - 40)) / 2) - 15 =
        ' 20 - 15 = 5, so the form sits 5 px from the left edge; Top centres it vertically.
        Me.Width = mainwidth - 40
        Me.Left = ((mainwidth - Me.Width) / 2) - 15
        Me.Top = (mainheight - Me.Height) / 2

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        panelHeader.Top = lblTitle.Height

        If InStr(comptype, "SCHOOL") > 0 Then
            lblInvoiceNo.Text = "REFRENCE"
            lblInvoiceAmount.Text = "AMOUNT"
        End If

        Dim mysp As Double

        ' Width left over after all seven header labels. With a form 1000 wide and labels
        ' totalling 800, mysp is 200, and the next lines give 150 of it to the remark label,
        ' leaving 50 as slack.
        mysp = Me.Width - lblInvoiceNo.Width - lblInvoiceDate.Width - lblInvoiceAmount.Width - lblDueDate.Width - lblAdjustAmount.Width - lblRemark.Width - lblBalance.Width
        lblInvoiceNo.Left = 10
        ' Columns are laid out right to left starting from Balance at the right edge. Invoice No.
        ' comes last and takes whatever width remains on the left.
        lblBalance.Left = Me.Width - lblBalance.Width - 10
        If mysp > 50 Then lblRemark.Width = lblRemark.Width + (mysp - 50)
        lblRemark.Left = lblBalance.Left - lblRemark.Width
        If meLoadAs = "pending" Then
            ' In pending mode the adjust label is given zero width, so the due date label ends up
            ' directly against the remark label.
            lblAdjustAmount.Width = 0
            panelAdjAmt.Visible = False
        End If
        lblAdjustAmount.Left = lblRemark.Left - lblAdjustAmount.Width
        lblDueDate.Left = lblAdjustAmount.Left - lblDueDate.Width
        lblInvoiceAmount.Left = lblDueDate.Left - lblInvoiceAmount.Width
        lblInvoiceDate.Left = lblInvoiceAmount.Left - lblInvoiceDate.Width
        lblInvoiceNo.Width = lblInvoiceDate.Left - lblInvoiceNo.Left

        panelDate.Left = lblInvoiceDate.Left
        panelInvAmt.Left = lblInvoiceAmount.Left
        panelDays.Left = lblDueDate.Left
        panelAdjAmt.Left = lblAdjustAmount.Left
        panelRemark.Left = lblRemark.Left
        panelBalance.Left = lblBalance.Left
        ' Each column panel starts at the header's top and is stretched down to the footer,
        ' forming a vertical band behind its grid column.
        panelDate.Top = panelHeader.Top
        panelInvAmt.Top = panelHeader.Top
        panelDays.Top = panelHeader.Top
        panelAdjAmt.Top = panelHeader.Top
        panelRemark.Top = panelHeader.Top
        panelBalance.Top = panelHeader.Top

        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height
        ' Heights run from the header top to the footer top, plus 2 so the bands overlap the
        ' footer edge without a gap.
        panelDate.Height = panelFooter.Top - panelHeader.Top + 2
        panelInvAmt.Height = panelFooter.Top - panelHeader.Top + 2
        panelDays.Height = panelFooter.Top - panelHeader.Top + 2
        panelAdjAmt.Height = panelFooter.Top - panelHeader.Top + 2
        panelRemark.Height = panelFooter.Top - panelHeader.Top + 2
        panelBalance.Height = panelFooter.Top - panelHeader.Top + 2

        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Left = 10
        DGV.Width = Me.Width - 20
        ' Fits a whole number of 28 px rows into the panel less 20. With a panel 400 high, (400 -
        ' 20) / 28 = 13.57, which rounds to 14 on the Int32 assignment. DGV.Height becomes 392 and
        ' DGV.Top becomes (400 - 392) / 2 = 4.
        Dim i As Int32 = (panelDGV.Height - 20) / 28
        DGV.Height = i * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None

        ' Each edit box is laid over the grid column under the matching header and stays hidden
        ' until a key handler opens it. Tops start at the grid's first row; DGV_KeyPress moves
        ' them to the current row.
        txtInvNo.Left = lblInvoiceNo.Left
        txtInvNo.Top = DGV.Top
        txtInvNo.Width = lblInvoiceNo.Width
        txtInvNo.Visible = False
        txtDate.Left = lblInvoiceDate.Left
        txtDate.Top = DGV.Top
        txtDate.Width = lblInvoiceDate.Width
        txtDate.Visible = False
        txtInvAMt.Left = lblInvoiceAmount.Left
        txtInvAMt.Top = DGV.Top
        ' The amount label's width is split between the amount box and the Cr/Dr box on its right.
        ' Create_Column divides the amount and amtType columns the same way.
        txtInvAMt.Width = lblInvoiceAmount.Width - txtInvType.Width
        txtInvAMt.Visible = False
        txtInvType.Left = txtInvAMt.Left + txtInvAMt.Width
        txtInvType.Top = DGV.Top
        txtInvType.Visible = False
        txtInvType.BackColor = panelDGV.BackColor
        txtInvType.ForeColor = Color.Blue
        txtDays.Left = lblDueDate.Left
        txtDays.Top = DGV.Top
        txtDays.Width = lblDueDate.Width
        txtDays.Visible = False
        txtAdjAmount.Left = lblAdjustAmount.Left
        txtAdjAmount.Top = DGV.Top
        txtAdjAmount.Width = lblAdjustAmount.Width - txtAdjType.Width
        txtAdjAmount.Visible = False
        txtAdjType.Left = txtAdjAmount.Left + txtAdjAmount.Width
        txtAdjType.Top = DGV.Top
        txtAdjType.Visible = False
        txtAdjType.BackColor = panelDGV.BackColor
        txtAdjType.ForeColor = Color.Blue
        txtRemark.Left = lblRemark.Left
        txtRemark.Top = DGV.Top
        txtRemark.Visible = False

        lblHedAdd1.Left = 5
        lblHedAdd2.Left = 5
        lblHedState.Left = 5
        lblHedCountry.Left = 5

        ' Amount, adjusted and pending values are right-aligned 10 px from the form edge, with
        ' their captions just to the left. The party labels fill the space between the left
        ' captions and those captions.
        lblAmount.Left = Me.Width - lblAmount.Width - 10
        lblAdjusted.Left = lblAmount.Left
        lblPending.Left = lblAmount.Left
        lblHedAdjusted.Left = lblAdjusted.Left - lblHedAdjusted.Width - 10
        lblHedAmount.Left = lblHedAdjusted.Left
        lblHedPending.Left = lblHedAdjusted.Left
        lblHedStatus.Left = lblHedAdjusted.Left
        lblPartyName.Left = lblHedAdd1.Left + lblHedAdd1.Width
        lblPartyName.Width = lblHedAdjusted.Left - lblPartyName.Left
        lblAdd.Left = lblPartyName.Left
        lblAdd.Width = lblPartyName.Width
        lblContact.Left = lblPartyName.Left
        lblContact.Width = lblPartyName.Width
        lblPhone.Left = lblPartyName.Left
        lblPhone.Width = lblPartyName.Width
    End Sub

    Sub Create_Column()
        ' Rebuilds every column on each reload. Headers are left blank because the header labels
        ' placed by AlignMe serve as the visible headings.
        DGV.Columns.Clear()
        DGV.Columns.Add("no", "")
        DGV.Columns.Add("date", "")
        DGV.Columns.Add("amount", "")
        DGV.Columns.Add("amtType", "")
        DGV.Columns.Add("duedate", "")
        DGV.Columns.Add("adamount", "")
        DGV.Columns.Add("adjtype", "")
        DGV.Columns.Add("balance", "")
        DGV.Columns.Add("baltype", "")
        DGV.Columns.Add("remark", "")
        ' Hidden columns carry each row's keys: voucher, svoucher and type drive the commit,
        ' delete and edit decisions in the key handlers and Update_MyDt.
        DGV.Columns.Add("codep", "")
        DGV.Columns.Add("voucher", "")
        DGV.Columns.Add("svoucher", "")
        DGV.Columns.Add("sno", "")
        DGV.Columns.Add("type", "")

        DGV.Columns("no").Visible = True
        DGV.Columns("no").DisplayIndex = 0
        DGV.Columns("no").Width = lblInvoiceNo.Width
        DGV.Columns("date").Visible = True
        DGV.Columns("date").DisplayIndex = 1
        DGV.Columns("date").Width = lblInvoiceDate.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DisplayIndex = 2
        ' Matches the split in AlignMe: the amount column takes the label width less the Cr/Dr
        ' box, and amtType takes the box's width.
        DGV.Columns("amount").Width = lblInvoiceAmount.Width - txtInvType.Width
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amtType").Visible = True
        DGV.Columns("amtType").DisplayIndex = 3
        DGV.Columns("amtType").Width = txtInvType.Width
        DGV.Columns("amtType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("duedate").Visible = True
        DGV.Columns("duedate").DisplayIndex = 4
        DGV.Columns("duedate").Width = lblDueDate.Width
        DGV.Columns("duedate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim myextra As Double = 0
        ' Pending mode only lists what is open, so the adjusted amount and its side are not shown.
        If meLoadAs = "pending" Then
            DGV.Columns("adamount").Visible = False
            DGV.Columns("adjtype").Visible = False
        Else
            DGV.Columns("adamount").Visible = True
            DGV.Columns("adamount").DisplayIndex = 5
            DGV.Columns("adamount").Width = lblAdjustAmount.Width - txtAdjType.Width
            DGV.Columns("adamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("adjtype").Visible = True
            DGV.Columns("adjtype").DisplayIndex = 6
            DGV.Columns("adjtype").Width = txtAdjType.Width
            DGV.Columns("adjtype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        DGV.Columns("remark").Visible = True
        DGV.Columns("remark").DisplayIndex = 7
        DGV.Columns("remark").Width = lblRemark.Width + myextra
        DGV.Columns("remark").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DisplayIndex = 8
        ' Balance gives 35 px of its header width to the Cr/Dr column that follows it.
        DGV.Columns("balance").Width = lblBalance.Width - 35
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("baltype").Visible = True
        DGV.Columns("baltype").DisplayIndex = 9
        DGV.Columns("baltype").Width = 35
        DGV.Columns("baltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("codep").Visible = False
        DGV.Columns("voucher").Visible = False
        DGV.Columns("svoucher").Visible = False
        DGV.Columns("sno").Visible = False
        DGV.Columns("type").Visible = False
    End Sub

    Sub Load_OutStanding()
        Try
            Call Create_Column()
            ' Overrides the 28 px template set by AlignMe. DGV_KeyPress assumes this 22 px row
            ' height when it places the edit boxes.
            DGV.RowTemplate.Height = 22
            Call FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
            ' Alternate rows are drawn 5 units lighter in each colour channel than the form
            ' background.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))

            myDt = New DataTable
            ' Copy, not reference, of the caller's table. Any meLoadFrom value other than these
            ' three leaves a new table with no columns, so the Select below throws and the Catch
            ' shows the message.
            If meLoadFrom = "VoucherEntryForm" Then
                myDt = newVchForm(VFindex).myDt.Copy
            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                myDt = newAcSEForm(SEindex).myDt.Copy
            ElseIf meLoadFrom = "transactionform" Then
                myDt = newTranForm(TFindex).myOutDt.Copy
            End If

            Dim OpnBlnc As Double = 0
            DGV.Rows.Clear()
            ' Only rows for this party and this entry voucher, ordered by date then bill number.
            ' The party code is quoted as text, while entVch is written as a number.
            Dim myDR() As DataRow = myDt.Select("ord='" & myPartyCode & "' and entVch=" & entVch & "", "ddate,vcn")
            For Each ro As DataRow In myDR
                ' A row is listed if it still has a balance or belongs to the voucher being
                ' entered. Rows of type "N" are listed only when they belong to the voucher being
                ' entered; the pending remainder appears as the NEW REF row below.
                If (ro.Item("balance") <> 0 Or ro.Item("voucher") = entVch) And (ro.Item("type") <> "N" Or ro.Item("voucher") = entVch) Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("no").Value = ro.Item("vcn")
                        .Cells("date").Value = Format(Convert.ToDateTime(ro.Item("ddate")), "dd-MM-yy")
                        ' Amounts are shown unsigned with Setting.Deci decimals, and the sign
                        ' moves into amtType. A final of -1234.5 with Deci 2 shows "1234.50" and
                        ' "Cr".
                        .Cells("amount").Value = Format(Math.Abs(Val(ro.Item("final"))), "0." & New String("0", Setting.Deci))
                        .Cells("amtType").Value = IIf(Val(ro.Item("final")) < 0, "Cr", "Dr")
                        .Cells("duedate").Value = Format(Convert.ToDateTime(ro.Item("duedate")), "dd-MM-yy")
                        ' The adjusted amount is shown only when an advance has been recorded on
                        ' the row; otherwise the cell stays blank.
                        .Cells("adamount").Value = IIf(Val(ro.Item("advance")) > 0, Format(Val(ro.Item("advance")), "0." & New String("0", Setting.Deci)), "")
                        .Cells("adjtype").Value = ro.Item("cd") & String.Empty
                        ' The open balance net of what this entry adjusts. A balance of -500 with
                        ' an advance of 200 shows "300.00", and baltype shows "Cr" from the
                        ' balance's sign.
                        .Cells("balance").Value = Format(Math.Abs(Val(ro.Item("balance"))) - Val(ro.Item("advance")), "0." & New String("0", Setting.Deci))
                        .Cells("baltype").Value = IIf(Val(ro.Item("balance")) < 0, "Cr", "Dr")
                        .Cells("remark").Value = ro.Item("remark")
                        .Cells("voucher").Value = ro.Item("voucher")
                        .Cells("svoucher").Value = ro.Item("svoucher")
                        .Cells("type").Value = ro.Item("type")
                    End With
                    ' Builds the adjusted total. New references ("N") count their whole balance,
                    ' and other rows count their advance. Each counts positive when cd matches
                    ' myDrCr and negative otherwise. With myDrCr "Dr", an N row with cd Dr and
                    ' balance 100 plus a row with cd Cr and advance 40 gives 60.
                    If myDrCr = "Dr" Then
                        If ro.Item("type") = "N" Then
                            If ro.Item("cd") = "Dr" Then
                                OpnBlnc = OpnBlnc + Math.Abs(ro.Item("balance"))
                            Else
                                OpnBlnc = OpnBlnc - Math.Abs(ro.Item("balance"))
                            End If
                        Else
                            If ro.Item("cd") = "Dr" Then
                                OpnBlnc = OpnBlnc + ro.Item("advance")
                            Else
                                OpnBlnc = OpnBlnc - ro.Item("advance")
                            End If
                        End If
                    ElseIf myDrCr = "Cr" Then
                        If ro.Item("type") = "N" Then
                            If ro.Item("cd") = "Cr" Then
                                OpnBlnc = OpnBlnc + Math.Abs(ro.Item("balance"))
                            Else
                                OpnBlnc = OpnBlnc - Math.Abs(ro.Item("balance"))
                            End If
                        Else
                            If ro.Item("cd") = "Cr" Then
                                OpnBlnc = OpnBlnc + ro.Item("advance")
                            Else
                                OpnBlnc = OpnBlnc - ro.Item("advance")
                            End If
                        End If
                    End If
                End If
            Next
            ' A NEW REF. row is added while any amount is left to allocate. Its type "N" and empty
            ' voucher cell send Enter into the new-reference editor. With lblAmount 200 and
            ' OpnBlnc 60, pending is 140 and the row appears.
            If Val(lblAmount.Text) - OpnBlnc <> 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("no").Value = "NEW REF."
                    .Cells("date").Value = ""
                    .Cells("amount").Value = ""
                    .Cells("duedate").Value = ""
                    .Cells("adamount").Value = ""
                    .Cells("balance").Value = ""
                    .Cells("type").Value = "N"
                End With
            End If
            lblAdjusted.Text = Format(Val(OpnBlnc), "0." & New String("0", Setting.Deci))
            ' Pending can be negative when more has been allocated than the entered amount. The
            ' key handlers compare against it with Val, so the formatted text must stay numeric.
            lblPending.Text = Format(Val(lblAmount.Text) - OpnBlnc, "0." & New String("0", Setting.Deci))
        Catch ex As Exception
            ' Any error shows its full text in a message box; the grid keeps the rows added before
            ' the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' The selection is highlighted only while the grid has focus. On Leave it takes the
        ' background colour, so it disappears.
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = DGV.BackgroundColor
        DGV.DefaultCellStyle.SelectionForeColor = DGV.DefaultCellStyle.ForeColor
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If DGV.Rows.Count > 0 Then
            ' The current row is saved before Escape can close the form. DGV_KeyPress and
            ' AdjAmount_Update read this saved index later.
            rowIndex = DGV.CurrentRow.Index
        End If
        If e.KeyCode = Keys.Escape Then
            ' With the setting on, leaving with an unallocated remainder writes that remainder as
            ' one new reference in the caller's table before control returns to the caller.
            If Setting.OutstandigNewRef = "Y" Then
                Call CheckFor_NewRefOnExit()
            End If
            If meLoadFrom = "VoucherEntryForm" Then
                ' The voucher caller is told to refresh from its table before it is re-enabled.
                ' This form and the shadow form are closed after that.
                newVchForm(VFindex).funUpdate()
                newVchForm(VFindex).Enabled = True
                newVchForm(VFindex).Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                newAcSEForm(SEindex).Enabled = True
                newAcSEForm(SEindex).panelFooter.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Enabled = True
                newAcSEForm(SEindex).txtRemark2.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Visible = True
                newAcSEForm(SEindex).txtRemark2.Visible = True
                newAcSEForm(SEindex).txtRemark1.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadFrom = "transactionform" Then
                newTranForm(TFindex).Enabled = True
                ' The caller's outstanding update runs on a background worker, and AfterSave_Do is
                ' called right after it starts, without waiting for it to finish.
                Dim myBgw As New System.ComponentModel.BackgroundWorker
                AddHandler myBgw.DoWork, AddressOf newTranForm(TFindex).Update_OutStanding
                myBgw.RunWorkerAsync()
                newTranForm(TFindex).AfterSave_Do()
                Me.Close()
                ShadowForm3.Close()
            End If
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Add Then
            ' Rows of type "N" and rows of the voucher being entered open the invoice editor; any
            ' other row opens the adjustment editor. The NEW REF. row has no voucher value, which
            ' compares as 0.
            If DGV("type", DGV.CurrentRow.Index).Value = "N" Or DGV("voucher", DGV.CurrentRow.Index).Value = entVch Then
                myRef = "new"
                ' A row that is not yet part of this voucher (the NEW REF. row) is prefilled as a
                ' fresh invoice. A row already in this voucher is reloaded from its own cells in
                ' the Else branch.
                If DGV("voucher", DGV.CurrentRow.Index).Value <> entVch Then
                    If meLoadFrom = "transactionform" Then
                        txtInvNo.Text = newTranForm(TFindex).txtBillNo.Text
                        txtDate.Text = Format(Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text), "dd-MM-yy")
                    Else
                        If meLoadFrom = "transactionform" Then
                            txtInvNo.Text = newTranForm(TFindex).txtBillNo.Text
                        Else
                            txtInvNo.Text = ""
                        End If
                        ' Today's date is clamped into the financial year, so a fresh reference is
                        ' never dated outside financialyearfrom to financialyearto.
                        If Today.Date < financialyearfrom Then
                            txtDate.Text = Format(financialyearfrom, "dd-MM-yy")
                        ElseIf Today.Date > financialyearto Then
                            txtDate.Text = Format(financialyearto, "dd-MM-yy")
                        Else
                            txtDate.Text = Format(Today.Date, "dd-MM-yy")
                        End If
                    End If
                    ' A fresh invoice is prefilled with the whole pending amount, or 0 when
                    ' nothing or less than nothing is pending.
                    If Val(lblPending.Text) > 0 Then
                        txtInvAMt.Text = Format(Val(lblPending.Text), "0." & New String("0", Setting.Deci))
                    Else
                        txtInvAMt.Text = Format(0, "0." & New String("0", Setting.Deci))
                    End If
                    txtInvType.Text = myDrCr
                    txtRemark.Text = ""
                    txtDays.Text = "0"
                Else
                    txtInvNo.Text = DGV("no", DGV.CurrentRow.Index).Value
                    txtDate.Text = DGV("date", DGV.CurrentRow.Index).Value
                    txtInvAMt.Text = Format(Val(DGV("amount", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtInvType.Text = DGV("amtType", DGV.CurrentRow.Index).Value
                    txtRemark.Text = ""
                    ' Due days are recomputed from the row's shown date and due date, both in
                    ' dd-MM-yy text.
                    txtDays.Text = DateDiff(DateInterval.Day, DGV("date", DGV.CurrentRow.Index).Value, DGV("duedate", DGV.CurrentRow.Index).Value)
                End If
                txtInvNo.Visible = True : txtDate.Visible = True
                txtInvAMt.Visible = True : txtInvType.Visible = True
                txtDays.Visible = True
                txtInvNo.Focus()
            Else
                myRef = "old"
                ' Appending String.Empty turns an empty cell into "" so Val gives 0. A row that
                ' already carries an advance reopens with its saved amount, side and remark.
                If Val(DGV("adamount", DGV.CurrentRow.Index).Value & String.Empty) <> 0 Then
                    txtAdjAmount.Text = Format(Val(DGV("adamount", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtAdjType.Text = DGV("adjtype", DGV.CurrentRow.Index).Value & String.Empty
                    txtRemark.Text = DGV("remark", DGV.CurrentRow.Index).Value & String.Empty
                ElseIf Val(lblPending.Text) > Val(DGV("balance", DGV.CurrentRow.Index).Value) Then
                    txtAdjAmount.Text = Format(Val(DGV("balance", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    If Trim(DGV("baltype", DGV.CurrentRow.Index).Value & String.Empty) = "Cr" Then
                        txtAdjType.Text = "Dr"
                    ElseIf Trim(DGV("baltype", DGV.CurrentRow.Index).Value & String.Empty) = "Dr" Then
                        txtAdjType.Text = "Cr"
                    Else
                        txtAdjType.Text = DGV("adjtype", DGV.CurrentRow.Index).Value & String.Empty
                    End If
                    txtRemark.Text = ""
                ElseIf Val(lblPending.Text) >= 0 And Val(lblPending.Text) <= Val(DGV("balance", DGV.CurrentRow.Index).Value) Then
                    txtAdjAmount.Text = Format(Val(lblPending.Text), "0." & New String("0", Setting.Deci))
                    If Trim(DGV("baltype", DGV.CurrentRow.Index).Value & String.Empty) = "Cr" Then
                        txtAdjType.Text = "Dr"
                    ElseIf Trim(DGV("baltype", DGV.CurrentRow.Index).Value & String.Empty) = "Dr" Then
                        txtAdjType.Text = "Cr"
                    Else
                        txtAdjType.Text = DGV("adjtype", DGV.CurrentRow.Index).Value & String.Empty
                    End If
                    txtRemark.Text = ""
                Else
                    ' Negative pending prefills 0 on the allocation's own side.
                    txtAdjAmount.Text = Format(0, "0." & New String("0", Setting.Deci))
                    txtAdjType.Text = myDrCr
                    txtRemark.Text = ""
                End If
                txtAdjAmount.Visible = True : txtAdjType.Visible = True : txtRemark.Visible = True
                txtAdjAmount.Focus()
            End If
            ' The "+" key commits the prefilled values at once, skipping the edit steps. It
            ' follows the same commit order as the last edit box: write back, reload, then check
            ' pending.
            If e.KeyCode = Keys.Add Then
                Call Update_MyDt()
                Call Load_OutStanding()
                Call AdjAmount_Update()
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete works only from new-reference or own-voucher rows. DeleteFrom_MyDt then
            ' clears every new reference of the caller's voucher and every adjustment in the
            ' caller's table, not just the current row.
            If DGV("type", DGV.CurrentRow.Index).Value = "N" Or DGV("voucher", DGV.CurrentRow.Index).Value = entVch Then
                Call DeleteFrom_MyDt()
                Call Load_OutStanding()
                Call AdjAmount_Update()
            End If
        End If

        If e.KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("no")
        End If
        If e.KeyCode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("no")
        End If

        If e.KeyCode = Keys.Down Then
            ' At the first or last row, Up or Down plays the end sound and stops handling the key.
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                Call Play_LastRecordSound()
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If DGV.CurrentRow.Index = 0 Then
                Call Play_LastRecordSound()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If DGV.Rows.Count > 0 Then
            ' Moves every edit box to the saved row's screen position at 22 px per row. Saved row
            ' 5 with first visible row 2 puts the boxes at DGV.Top + 66. The first three branches
            ' use the same formula; the last one sets five of the boxes to top 0.
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If rowIndex >= DGV.CurrentRow.Index Then
                    txtInvNo.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDate.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvAMt.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjAmount.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDays.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtRemark.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                End If
            Else
                If rowIndex >= DGV.CurrentRow.Index Then
                    txtInvNo.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDate.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvAMt.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjAmount.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDays.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtRemark.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                ElseIf DGV.CurrentRow.Index >= 1 Then
                    txtInvNo.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDate.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvAMt.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjAmount.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtDays.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtInvType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtAdjType.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                    txtRemark.Top = (((rowIndex - DGV.FirstDisplayedScrollingRowIndex) * (22)) + (DGV.Top))
                Else
                    txtInvNo.Top = (0)
                    txtDate.Top = (0)
                    txtInvAMt.Top = (0)
                    txtAdjAmount.Top = (0)
                    txtDays.Top = (0)
                End If
            End If
            ' Saves the current row so the next key press is compared against it.
            rowIndex = DGV.CurrentRow.Index
        End If
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Mono's grid also raises this while the closing form leaves the MDI client, with no current row,
        ' and while Create_Column clears the columns, with a current row that has no cells left.
        If DGV.CurrentRow Is Nothing OrElse Not DGV.Columns.Contains("no") OrElse DGV.Columns("no").Index >= DGV.CurrentRow.Cells.Count Then Exit Sub
        ' Shows the current row's bill number. Appending String.Empty gives blank text for an
        ' empty cell.
        lblInvoiceNoDispl.Text = DGV("no", DGV.CurrentRow.Index).Value & String.Empty
    End Sub

    ''' <summary>
    ''' One handler serves all eight edit boxes through the late-bound sender, inverting the colours
    ''' while a box has focus and restoring them on Leave.
    ''' </summary>
    Private Sub txtAdjAmount_Enter(sender As Object, e As EventArgs) Handles txtAdjAmount.Enter, txtInvNo.Enter, txtDate.Enter, txtInvAMt.Enter, txtDays.Enter, txtInvType.Enter, txtAdjType.Enter, txtRemark.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtAdjAmount_Leave(sender As Object, e As EventArgs) Handles txtAdjAmount.Leave, txtInvNo.Leave, txtDate.Leave, txtInvAMt.Leave, txtDays.Leave, txtInvType.Leave, txtAdjType.Leave, txtRemark.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub txtInvNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvNo.KeyDown
        ' Escape hides the invoice editor and returns to the grid without writing anything.
        If e.KeyCode = Keys.Escape Then
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Visible = False : txtInvType.Visible = False
            txtDays.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        ' Enter steps through No., Date, Amount, Cr/Dr and Days; Up steps back one box. The Days
        ' box commits.
        If e.KeyCode = Keys.Enter Then
            txtDate.Focus()
        End If
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Visible = False : txtInvType.Visible = False
            txtDays.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtInvAMt.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtInvNo.Focus()
        End If
    End Sub

    Private Sub txtInvAmt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvAMt.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Visible = False : txtInvType.Visible = False
            txtDays.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtInvType.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtDate.Focus()
        End If
    End Sub

    Private Sub txtInvType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvType.KeyDown
        ' The key goes to ChangeTextForAll with the options "Cr,Dr" before Escape and Enter are
        ' handled here.
        Call ChangeTextForAll(Me, e.KeyCode, txtInvType, "Cr,Dr")
        If e.KeyCode = Keys.Escape Then
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Visible = False : txtInvType.Visible = False
            txtDays.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtDays.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtInvAMt.Focus()
        End If
    End Sub

    Private Sub txtDays_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDays.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Visible = False : txtInvType.Visible = False
            txtDays.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Commits the invoice: write to the caller's table, reload the grid, then either
            ' return to the caller (pending zero) or move to the next row. The boxes are cleared
            ' and hidden afterwards.
            Call Update_MyDt()
            Call Load_OutStanding()
            Call AdjAmount_Update()
            txtInvNo.Text = ""
            txtInvNo.Visible = False : txtDate.Visible = False
            txtInvAMt.Text = "" : txtInvAMt.Visible = False
            txtDays.Visible = False
        ElseIf e.KeyCode = Keys.Up Then
            txtInvAMt.Focus()
        End If
    End Sub

    Private Sub txtAdjAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdjAmount.KeyDown
        ' Escape hides the adjustment editor without writing. Enter steps Amount, then Cr/Dr, then
        ' Remark, and Remark commits.
        If e.KeyCode = Keys.Escape Then
            txtAdjAmount.Visible = False : txtAdjType.Visible = False
            txtRemark.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtAdjType.Focus()
        End If
    End Sub

    Private Sub txtAdjType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdjType.KeyDown
        Call ChangeTextForAll(Me, e.KeyCode, txtAdjType, "Cr,Dr")
        If e.KeyCode = Keys.Escape Then
            txtAdjAmount.Visible = False : txtAdjType.Visible = False
            txtRemark.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtRemark.Focus()
        End If
    End Sub

    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtAdjAmount.Visible = False : txtAdjType.Visible = False
            txtRemark.Visible = False
            DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Same commit order as the invoice editor, using the adjustment boxes.
            Call Update_MyDt()
            Call Load_OutStanding()
            Call AdjAmount_Update()
        End If
    End Sub

    ''' <summary>
    ''' Writes the open editor's values into the caller's table, picking the table by meLoadFrom and
    ''' the edit mode by myRef. Load_OutStanding must run afterwards, because this form's myDt is
    ''' only a copy.
    ''' </summary>
    Sub Update_MyDt()
        If meLoadFrom = "VoucherEntryForm" Then
            If myRef = "new" Then
                Dim myFlag As Boolean = False
                ' Finds the caller rows behind the current grid row by voucher and svoucher. For
                ' the NEW REF. row both cells are empty, so Val gives 0 and the filter reads
                ' voucher=0 and svoucher=0.
                Dim myDR() As DataRow = newVchForm(VFindex).myDt.Select("voucher=" & Val(DGV("voucher", DGV.CurrentRow.Index).Value & String.Empty) & " and svoucher=" & Val(DGV("svoucher", DGV.CurrentRow.Index).Value & String.Empty))
                For Each r As DataRow In myDR
                    r("ord") = myPartyCode
                    r("acgroup") = myPartyGroup
                    r("vcn") = txtInvNo.Text
                    r("ddate") = Convert.ToDateTime(txtDate.Text)
                    r("duedays") = Val(txtDays.Text)
                    r("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                    ' The sign carries the side: "Dr" stores the amount positive, and any other
                    ' text stores it negative. 250 Cr gives final and balance of -250.
                    If txtInvType.Text = "Dr" Then
                        r("final") = Val(txtInvAMt.Text)
                        r("balance") = Val(txtInvAMt.Text)
                    Else
                        r("final") = Val(txtInvAMt.Text) * -1
                        r("balance") = Val(txtInvAMt.Text) * -1
                    End If
                    r("advance") = 0
                    r("remark") = txtRemark.Text
                    r("type") = "N"
                    r("mr") = myPartyMr
                    r("area") = myPartyArea
                    r("rout") = myPartyRout
                    r("cd") = myDrCr
                    ' In this branch a rewritten row left at zero is deleted. myFlag is still set,
                    ' so no replacement row is appended.
                    If r("final") = 0 And r("balance") = 0 Then
                        r.Delete()
                    End If
                    myFlag = True
                Next
                ' No existing row matched, so a new reference is appended under the caller's
                ' voucher number, with svoucher 0 and entVch set to that voucher.
                If myFlag = False Then
                    newVchForm(VFindex).myDt.Rows.Add()
                    With newVchForm(VFindex).myDt.Rows(newVchForm(VFindex).myDt.Rows.Count - 1)
                        .Item("ord") = myPartyCode
                        .Item("acgroup") = myPartyGroup
                        .Item("vcn") = txtInvNo.Text
                        .Item("ddate") = Convert.ToDateTime(txtDate.Text)
                        .Item("duedays") = Val(txtDays.Text)
                        .Item("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                        If txtInvType.Text = "Dr" Then
                            .Item("final") = Val(txtInvAMt.Text)
                            .Item("balance") = Val(txtInvAMt.Text)
                        Else
                            .Item("final") = Val(txtInvAMt.Text) * -1
                            .Item("balance") = Val(txtInvAMt.Text) * -1
                        End If
                        .Item("advance") = 0
                        .Item("remark") = txtRemark.Text
                        .Item("voucher") = newVchForm(VFindex).myVoucherNo
                        .Item("svoucher") = 0
                        .Item("type") = "N"
                        .Item("mr") = myPartyMr
                        .Item("area") = myPartyArea
                        .Item("rout") = myPartyRout
                        .Item("cd") = myDrCr
                        .Item("entVch") = newVchForm(VFindex).myVoucherNo
                    End With
                End If
            Else
                Try
                    ' Before marking an adjustment, every row whose voucher is the caller's own
                    ' voucher number is deleted; errors in that step are swallowed. Rows already
                    ' adjusted on other bills keep their type "A".
                    Dim myDR() As DataRow = newVchForm(VFindex).myDt.Select("voucher=" & newVchForm(VFindex).myVoucherNo, "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try
                ' Marks the bill's rows as adjusted: advance holds the typed amount, cd the typed
                ' side, and type becomes "A". Load_OutStanding then counts the advance in the
                ' adjusted total.
                Dim myDR1() As DataRow = newVchForm(VFindex).myDt.Select("voucher=" & DGV("voucher", DGV.CurrentRow.Index).Value & " and svoucher=" & DGV("svoucher", DGV.CurrentRow.Index).Value)
                For Each r As DataRow In myDR1
                    r("advance") = Val(txtAdjAmount.Text)
                    r("type") = "A"
                    r("cd") = txtAdjType.Text
                    r("remark") = txtRemark.Text
                Next
            End If
        ElseIf meLoadFrom = "AccountSingleEntryForm" Then
            If myRef = "new" Then
                Dim myFlag As Boolean = False
                ' For this caller the match also requires entVch. A new row is appended only when
                ' no matching row was rewritten above.
                Dim myDR() As DataRow = newAcSEForm(SEindex).myDt.Select("voucher=" & Val(DGV("voucher", DGV.CurrentRow.Index).Value & String.Empty) & " and svoucher=" & Val(DGV("svoucher", DGV.CurrentRow.Index).Value & String.Empty) & " and entVch=" & entVch)
                For Each r As DataRow In myDR
                    r("ord") = myPartyCode
                    r("acgroup") = myPartyGroup
                    r("vcn") = txtInvNo.Text
                    r("ddate") = Convert.ToDateTime(txtDate.Text)
                    r("duedays") = Val(txtDays.Text)
                    r("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                    If txtInvType.Text = "Dr" Then
                        r("final") = Val(txtInvAMt.Text)
                        r("balance") = Val(txtInvAMt.Text)
                    Else
                        r("final") = Val(txtInvAMt.Text) * -1
                        r("balance") = Val(txtInvAMt.Text) * -1
                    End If
                    r("advance") = 0
                    r("remark") = txtRemark.Text
                    ' Unlike the rewrites for the other two callers, this one also moves the
                    ' matched rows onto the caller's voucher number, with svoucher 0 and matching
                    ' entVch.
                    r("voucher") = newAcSEForm(SEindex).myVoucherNo
                    r("svoucher") = 0
                    r("type") = "N"
                    r("mr") = myPartyMr
                    r("area") = myPartyArea
                    r("rout") = myPartyRout
                    r("cd") = myDrCr
                    r("entVch") = newAcSEForm(SEindex).myVoucherNo
                    myFlag = True
                Next
                If myFlag = False Then
                newAcSEForm(SEindex).myDt.Rows.Add()
                With newAcSEForm(SEindex).myDt.Rows(newAcSEForm(SEindex).myDt.Rows.Count - 1)
                    .Item("ord") = myPartyCode
                    .Item("acgroup") = myPartyGroup
                    .Item("vcn") = txtInvNo.Text
                    .Item("ddate") = Convert.ToDateTime(txtDate.Text)
                    .Item("duedays") = Val(txtDays.Text)
                    .Item("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                    If txtInvType.Text = "Dr" Then
                        .Item("final") = Val(txtInvAMt.Text)
                        .Item("balance") = Val(txtInvAMt.Text)
                    Else
                        .Item("final") = Val(txtInvAMt.Text) * -1
                        .Item("balance") = Val(txtInvAMt.Text) * -1
                    End If
                    .Item("advance") = 0
                    .Item("remark") = txtRemark.Text
                    .Item("voucher") = newAcSEForm(SEindex).myVoucherNo
                    .Item("svoucher") = 0
                    .Item("type") = "N"
                    .Item("mr") = myPartyMr
                    .Item("area") = myPartyArea
                    .Item("rout") = myPartyRout
                    .Item("cd") = myDrCr
                    .Item("entVch") = newAcSEForm(SEindex).myVoucherNo
                End With
                End If
            Else
                Try
                    ' Same clearing of the caller's own voucher rows as the voucher-entry branch.
                    Dim myDR() As DataRow = newAcSEForm(SEindex).myDt.Select("voucher=" & newAcSEForm(SEindex).myVoucherNo, "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try
                ' Matching here wraps svoucher in Val and also requires entVch, so only rows of
                ' this entry are marked.
                Dim myDR1() As DataRow = newAcSEForm(SEindex).myDt.Select("voucher=" & DGV("voucher", DGV.CurrentRow.Index).Value & " and svoucher=" & Val(DGV("svoucher", DGV.CurrentRow.Index).Value & String.Empty) & " and entVch=" & entVch)
                For Each r As DataRow In myDR1
                    r("advance") = Val(txtAdjAmount.Text)
                    r("type") = "A"
                    r("cd") = txtAdjType.Text
                    r("remark") = txtRemark.Text
                Next
            End If
        ElseIf meLoadFrom = "transactionform" Then
            If myRef = "new" Then
                Dim myflag As Boolean = False
                ' The transaction caller's table is myOutDt, and its voucher number is read from
                ' MyVoucherNo.
                Dim myDR() As DataRow = newTranForm(TFindex).myOutDt.Select("voucher=" & Val(DGV("voucher", DGV.CurrentRow.Index).Value & String.Empty) & " and svoucher=" & Val(DGV("svoucher", DGV.CurrentRow.Index).Value & String.Empty))
                For Each r As DataRow In myDR
                    r("ord") = myPartyCode
                    r("acgroup") = myPartyGroup
                    r("vcn") = txtInvNo.Text
                    r("ddate") = Convert.ToDateTime(txtDate.Text)
                    r("duedays") = Val(txtDays.Text)
                    r("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                    If txtInvType.Text = "Dr" Then
                        r("final") = Val(txtInvAMt.Text)
                        r("balance") = Val(txtInvAMt.Text)
                    Else
                        r("final") = Val(txtInvAMt.Text) * -1
                        r("balance") = Val(txtInvAMt.Text) * -1
                    End If
                    r("advance") = 0
                    r("remark") = txtRemark.Text
                    r("type") = "N"
                    r("mr") = myPartyMr
                    r("area") = myPartyArea
                    r("rout") = myPartyRout
                    r("cd") = myDrCr
                    myflag = True
                Next
                If myflag = False Then
                    newTranForm(TFindex).myOutDt.Rows.Add()
                    With newTranForm(TFindex).myOutDt.Rows(newTranForm(TFindex).myOutDt.Rows.Count - 1)
                        .Item("ord") = myPartyCode
                        .Item("acgroup") = myPartyGroup
                        .Item("vcn") = txtInvNo.Text
                        .Item("ddate") = Convert.ToDateTime(txtDate.Text)
                        .Item("duedays") = Val(txtDays.Text)
                        .Item("DUEDATE") = DateAdd(DateInterval.Day, Val(txtDays.Text), Convert.ToDateTime(txtDate.Text))
                        If txtInvType.Text = "Dr" Then
                            .Item("final") = Val(txtInvAMt.Text)
                            .Item("balance") = Val(txtInvAMt.Text)
                        Else
                            .Item("final") = Val(txtInvAMt.Text) * -1
                            .Item("balance") = Val(txtInvAMt.Text) * -1
                        End If
                        .Item("advance") = 0
                        .Item("remark") = txtRemark.Text
                        .Item("voucher") = newTranForm(TFindex).MyVoucherNo
                        ' New references from a transaction take the caller's MySvoucherNo rather
                        ' than 0.
                        .Item("svoucher") = newTranForm(TFindex).MySvoucherNo
                        .Item("type") = "N"
                        .Item("mr") = myPartyMr
                        .Item("area") = myPartyArea
                        .Item("rout") = myPartyRout
                        .Item("cd") = myDrCr
                        .Item("entVch") = newTranForm(TFindex).MyVoucherNo
                    End With
                End If
            Else
                Try
                    ' Clears the caller's own voucher rows before marking the chosen bill, as in
                    ' the other branches.
                    Dim myDR() As DataRow = newTranForm(TFindex).myOutDt.Select("voucher=" & newTranForm(TFindex).MyVoucherNo, "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try

                Dim myDR1() As DataRow = newTranForm(TFindex).myOutDt.Select("voucher=" & DGV("voucher", DGV.CurrentRow.Index).Value & " and svoucher=" & DGV("svoucher", DGV.CurrentRow.Index).Value)
                For Each r As DataRow In myDR1
                    r("advance") = Val(txtAdjAmount.Text)
                    r("type") = "A"
                    r("cd") = txtAdjType.Text
                    r("remark") = txtRemark.Text
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes this entry's allocation in the caller's table: rows of type "N" on the caller's
    ''' voucher number are removed, and every row of type "A" goes back to advance 0 with an empty
    ''' type.
    ''' </summary>
    Sub DeleteFrom_MyDt()
        If meLoadFrom = "VoucherEntryForm" Then
            For i As Int32 = 0 To newVchForm(VFindex).myDt.Rows.Count - 1
                Try
                    With newVchForm(VFindex).myDt.Rows(i)
                        If .Item("voucher") = newVchForm(VFindex).myVoucherNo And .Item("type") = "N" Then
                            ' RemoveAt takes the row out of the collection, and the index is
                            ' stepped back so the row that moved into this slot is checked next.
                            ' Any error on a row is swallowed and the loop moves on.
                            newVchForm(VFindex).myDt.Rows.RemoveAt(i)
                            i = i - 1
                        ' Adjustment rows are reset in place rather than removed, so the original
                        ' bills stay listed with their balances.
                        ElseIf .Item("type") = "A" Then
                            .Item("advance") = 0
                            .Item("type") = String.Empty
                        End If
                    End With
                Catch ex As Exception
                End Try
            Next
        ElseIf meLoadFrom = "AccountSingleEntryForm" Then
            For i As Int32 = 0 To newAcSEForm(SEindex).myDt.Rows.Count - 1
                Try
                    With newAcSEForm(SEindex).myDt.Rows(i)
                        If .Item("voucher") = newAcSEForm(SEindex).myVoucherNo And .Item("type") = "N" Then
                            newAcSEForm(SEindex).myDt.Rows.RemoveAt(i)
                            i = i - 1
                        ElseIf .Item("type") = "A" Then
                            .Item("advance") = 0
                            .Item("type") = String.Empty
                        End If
                    End With
                Catch ex As Exception
                End Try
            Next
        ElseIf meLoadFrom = "transactionform" Then
            For i As Int32 = 0 To newTranForm(TFindex).myOutDt.Rows.Count - 1
                Try
                    With newTranForm(TFindex).myOutDt.Rows(i)
                        If .Item("voucher") = newTranForm(TFindex).MyVoucherNo And .Item("type") = "N" Then
                            newTranForm(TFindex).myOutDt.Rows.RemoveAt(i)
                            i = i - 1
                        ElseIf .Item("type") = "A" Then
                            .Item("advance") = 0
                            .Item("type") = String.Empty
                        End If
                    End With
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs after each commit. At zero pending it builds the remark, re-enables the caller and
    ''' closes; otherwise it hides the editors and moves the grid to the next row.
    ''' </summary>
    Private Sub AdjAmount_Update()
        ' Compares the formatted pending text numerically, so "0.00" counts as zero.
        If Val(lblPending.Text) = 0 Then
            Remark = String.Empty
            If meLoadFrom = "VoucherEntryForm" Then
                ' Every adjusted bill in the caller's table contributes its bill number to the
                ' remark.
                Dim myDR() As DataRow = newVchForm(VFindex).myDt.Select("type='A'")
                For Each r As DataRow In myDR
                    Remark = Remark & r.Item("vcn") & ","
                Next
                ' Strips the trailing comma: "INV1,INV2," becomes "INV1,INV2".
                If Remark.Length > 0 Then
                    If Mid(Remark, Len(Remark), 1) = "," Then
                        Remark = Mid(Remark, 1, Len(Remark) - 1)
                    End If
                End If
                newVchForm(VFindex).Enabled = True : newVchForm(VFindex).Focus()
                ' Petrol pump company types receive the remark in the first remark box; all others
                ' receive it in the second.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    newVchForm(VFindex).txtRemark1.Text = "Adj.In " & Remark
                Else
                    newVchForm(VFindex).txtRemark2.Text = "Adj.In " & Remark
                End If
                Me.Close()
                ShadowForm3.Close()
                ' funUpdate on the voucher caller runs after this form has closed.
                newVchForm(VFindex).funUpdate()
            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                ' For this caller only the adjustments of the current entry voucher are listed.
                Dim myDR() As DataRow = newAcSEForm(SEindex).myDt.Select("type='A' AND entvch=" & entVch)
                For Each r As DataRow In myDR
                    Remark = Remark & r.Item("vcn") & ","
                Next
                If Remark.Length > 0 Then
                    If Mid(Remark, Len(Remark), 1) = "," Then
                        Remark = Mid(Remark, 1, Len(Remark) - 1)
                    End If
                End If
                newAcSEForm(SEindex).Enabled = True
                newAcSEForm(SEindex).panelFooter.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Enabled = True
                newAcSEForm(SEindex).txtRemark2.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Visible = True
                newAcSEForm(SEindex).txtRemark2.Visible = True
                newAcSEForm(SEindex).txtRemark1.Focus()
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    newAcSEForm(SEindex).txtRemark1.Text = "Adj.In " & Remark
                Else
                    newAcSEForm(SEindex).txtRemark2.Text = "Adj.In " & Remark
                End If
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadFrom = "transactionform" Then
                ' The list is built here but not written to any box on the transaction caller.
                Dim myDR() As DataRow = newTranForm(TFindex).myOutDt.Select("type='A'")
                For Each r As DataRow In myDR
                    Remark = Remark & r.Item("vcn") & ","
                Next
                If Remark.Length > 0 Then
                    If Mid(Remark, Len(Remark), 1) = "," Then
                        Remark = Mid(Remark, 1, Len(Remark) - 1)
                    End If
                End If
                newTranForm(TFindex).Enabled = True : newTranForm(TFindex).Focus()
                Me.Close()
                ShadowForm3.Close()

                ' As on Escape, the outstanding update runs in the background while AfterSave_Do
                ' runs immediately.
                Dim myBgw As New System.ComponentModel.BackgroundWorker
                AddHandler myBgw.DoWork, AddressOf newTranForm(TFindex).Update_OutStanding
                myBgw.RunWorkerAsync()

                newTranForm(TFindex).AfterSave_Do()
            End If
        Else
            txtInvType.Visible = False
            txtAdjAmount.Visible = False : txtAdjType.Visible = False
            txtRemark.Visible = False
            ' Moves to the row after the one saved on the last key press, or to the last row when
            ' there is none. With rowIndex 3 and 6 rows, row 4 becomes current; with rowIndex 5,
            ' row 5 stays current.
            If DGV.Rows.Count > (rowIndex + 1) Then
                DGV.CurrentCell = DGV.Rows(rowIndex + 1).Cells("no")
            Else
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("no")
            End If
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On exit with a remainder, the caller's voucher rows other than its new references (type
    ''' "N", already counted in pending) are replaced by one new reference for the pending amount.
    ''' It uses the caller's number and date and 0 due days. With pending 150
    ''' and myDrCr "Cr", final and balance are -150.
    ''' </summary>
    Private Sub CheckFor_NewRefOnExit()
        ' Nothing is written when pending is zero.
        If Val(lblPending.Text) <> 0 Then
            If meLoadFrom = "VoucherEntryForm" Then
                Try
                    ' Removes the caller's own voucher rows other than new references, keeping the
                    ' ones already counted in pending; errors are swallowed. Deleted rows drop out
                    ' of later Select results.
                    Dim myDR() As DataRow = newVchForm(VFindex).myDt.Select("voucher=" & newVchForm(VFindex).myVoucherNo & " and type<>'N'", "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try
                newVchForm(VFindex).myDt.Rows.Add()
                With newVchForm(VFindex).myDt.Rows(newVchForm(VFindex).myDt.Rows.Count - 1)
                    .Item("ord") = myPartyCode
                    .Item("acgroup") = myPartyGroup
                    ' The remainder takes the caller's own voucher number and date, with due date
                    ' equal to that date.
                    .Item("vcn") = newVchForm(VFindex).txtVchNo.Text
                    .Item("ddate") = Convert.ToDateTime(newVchForm(VFindex).txtDate.Text)
                    .Item("duedays") = 0
                    .Item("DUEDATE") = DateAdd(DateInterval.Day, 0, Convert.ToDateTime(newVchForm(VFindex).txtDate.Text))
                    If myDrCr = "Dr" Then
                        .Item("final") = Val(lblPending.Text)
                        .Item("balance") = Val(lblPending.Text)
                    Else
                        .Item("final") = Val(lblPending.Text) * -1
                        .Item("balance") = Val(lblPending.Text) * -1
                    End If
                    .Item("advance") = 0
                    ' The remark comes from the adjustment remark box as last left on this form.
                    .Item("remark") = txtRemark.Text
                    .Item("voucher") = newVchForm(VFindex).myVoucherNo
                    .Item("svoucher") = 0
                    .Item("type") = "N"
                    .Item("mr") = myPartyMr
                    .Item("area") = myPartyArea
                    .Item("rout") = myPartyRout
                    .Item("cd") = myDrCr
                    .Item("entVch") = newVchForm(VFindex).myVoucherNo
                End With
            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                Try
                    ' Same clearing for the single-entry caller.
                    Dim myDR() As DataRow = newAcSEForm(SEindex).myDt.Select("voucher=" & newAcSEForm(SEindex).myVoucherNo & " and type<>'N'", "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try
                newAcSEForm(SEindex).myDt.Rows.Add()
                With newAcSEForm(SEindex).myDt.Rows(newAcSEForm(SEindex).myDt.Rows.Count - 1)
                    .Item("ord") = myPartyCode
                    .Item("acgroup") = myPartyGroup
                    .Item("vcn") = newAcSEForm(SEindex).txtVchNo.Text
                    .Item("ddate") = Convert.ToDateTime(newAcSEForm(SEindex).txtDate.Text)
                    .Item("duedays") = 0
                    .Item("DUEDATE") = DateAdd(DateInterval.Day, 0, Convert.ToDateTime(newAcSEForm(SEindex).txtDate.Text))
                    If myDrCr = "Dr" Then
                        .Item("final") = Val(lblPending.Text)
                        .Item("balance") = Val(lblPending.Text)
                    Else
                        .Item("final") = Val(lblPending.Text) * -1
                        .Item("balance") = Val(lblPending.Text) * -1
                    End If
                    .Item("advance") = 0
                    .Item("remark") = txtRemark.Text
                    .Item("voucher") = newAcSEForm(SEindex).myVoucherNo
                    .Item("svoucher") = 0
                    .Item("type") = "N"
                    .Item("mr") = myPartyMr
                    .Item("area") = myPartyArea
                    .Item("rout") = myPartyRout
                    .Item("cd") = myDrCr
                    .Item("entVch") = newAcSEForm(SEindex).myVoucherNo
                End With
            ElseIf meLoadFrom = "transactionform" Then
                Try
                    ' Same clearing for the transaction caller, on myOutDt.
                    Dim myDR() As DataRow = newTranForm(TFindex).myOutDt.Select("voucher=" & newTranForm(TFindex).MyVoucherNo & " and type<>'N'", "")
                    For Each r As DataRow In myDR
                        r.Delete()
                    Next
                Catch ex As Exception
                End Try
                newTranForm(TFindex).myOutDt.Rows.Add()
                With newTranForm(TFindex).myOutDt.Rows(newTranForm(TFindex).myOutDt.Rows.Count - 1)
                    .Item("ord") = myPartyCode
                    .Item("acgroup") = myPartyGroup
                    ' For a transaction the bill number and bill date are used instead of a
                    ' voucher number and date.
                    .Item("vcn") = newTranForm(TFindex).txtBillNo.Text
                    .Item("ddate") = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                    .Item("duedays") = 0
                    .Item("DUEDATE") = DateAdd(DateInterval.Day, 0, Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text))
                    If myDrCr = "Dr" Then
                        .Item("final") = Val(lblPending.Text)
                        .Item("balance") = Val(lblPending.Text)
                    Else
                        .Item("final") = Val(lblPending.Text) * -1
                        .Item("balance") = Val(lblPending.Text) * -1
                    End If
                    .Item("advance") = 0
                    .Item("remark") = txtRemark.Text
                    .Item("voucher") = newTranForm(TFindex).MyVoucherNo
                    ' svoucher comes from the caller's MySvoucherNo here, where the other two
                    ' callers use 0.
                    .Item("svoucher") = newTranForm(TFindex).MySvoucherNo
                    .Item("type") = "N"
                    .Item("mr") = myPartyMr
                    .Item("area") = myPartyArea
                    .Item("rout") = myPartyRout
                    .Item("cd") = myDrCr
                    .Item("entVch") = newTranForm(TFindex).MyVoucherNo
                End With
            End If
        End If
    End Sub
End Class
