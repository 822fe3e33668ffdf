' Lets the user write one message, preview it expanded for each recipient, and send it as SMS,
' either now or at a scheduled time, or pass a single preview row to WhatsApp. A calling form
' fills the public fields before showing the form: the source grid or table, the column names
' behind each placeholder, its own identity in meLoadFrom and the control to refocus.
' viewSms_Selected builds the preview grid from one of three sources. The send button reruns it
' and sends each preview row through SmsSend, so the preview and what is sent come from the same
' code. btnQuit_Click closes the form and uses meLoadFrom to re-enable whichever caller opened it.
Imports System.Web

Public Class WavesSMSForm
    ''' <summary>
    ''' Identifies the caller for btnQuit_Click and picks the placeholder set in viewSms_Selected.
    ''' It must match one of the literal names tested there, or quitting re-enables nothing.
    ''' </summary>
    Public meLoadFrom As String
    Public meLoadAs As String
    ''' <summary>
    ''' Used only by the "transactionform", "LicenceModifyForm" and VoucherEntryForm branches of
    ''' btnQuit_Click, which enable this object directly.
    ''' </summary>
    Public meLoadFromForm As Object
    ''' <summary>
    ''' Late-bound control that btnQuit_Click focuses, and for some callers enables, after this form
    ''' closes. Nearly every branch calls focus() on it, so callers must set it.
    ''' </summary>
    Public meFocusTo As Object
    ''' <summary>
    ''' Grid source, read when smsFromDTorDGV is not "dt" and txtTo holds "ALL" or "SELECTED". It
    ''' must have a "check" column for the SELECTED filter.
    ''' </summary>
    Public myDGV As DataGridView
    ''' <summary>
    ''' Table source, read by viewSms_Selected in "dt" mode and by SendSms_Selected_Rent.
    ''' </summary>
    Public myDt As DataTable
    ''' <summary>
    ''' Only the exact value "dt", after trimming, selects the table source. Nothing or any other
    ''' text selects grid or manual-entry mode.
    ''' </summary>
    Public smsFromDTorDGV As String
    ''' <summary>
    ''' Substituted for [DATEFROM] and [DATETO] in table mode, formatted as dd-MM-yyyy.
    ''' </summary>
    Public myDateFrom As Date
    Public myDateTo As Date
    ''' <summary>
    ''' Name of the column in myDGV or myDt holding the recipient mobile. The fields after it name
    ''' the columns for the #Name#, #Code#, #EDate#, #DOB# and other placeholders.
    ''' </summary>
    Public myMobileName As String
    Public mySendName As String
    Public mySendCode As String
    Public mySendEDate As String
    Public mySendDOB As String
    Public myMobileVeify As String
    Public myLoginId As String
    Public myBranch As String
    Public myUserId As String
    Public myPassWord As String

    ''' <summary>
    ''' Attaches the form to the MDI parent at construction, so every instance opens inside the main
    ''' window.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WavesSMSForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Layout runs before the counter update so the character-count label is set for whatever
        ' text the designer put in the message box.
        AlignMe()
        txtMessage_TextChanged(txtMessage, New EventArgs)
    End Sub

    Private Sub AlignMe()
        Me.Width = 840
        Me.Height = 460
        ' Centres the fixed 840x460 form in the main area. For example, a mainwidth of 1280 gives
        ' Left = (1280 - 840) / 2 = 220.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        panelMain.Top = lblTitle.Height - 1
        panelMain.Left = 0
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top

        ' Defaults: the configured sender id, immediate sending, and the schedule panel hidden
        ' until rbtnSchedule is checked.
        txtSenderId.Text = Setting.SmsSenderid
        rbtnNow.Checked = True
        panelSchedule.Visible = False
        ' Proposes a schedule exactly one day from now. The dd-MM-yyyy HH:mm layout is what
        ' btnSendSms_Click later parses back.
        MaskedTextBox1.Text = Format(DateAdd(DateInterval.Day, 1, Now), "dd-MM-yyyy HH:mm")

        panelView.Left = 0
        panelView.Top = lblTitle.Height
        panelView.Width = Me.Width
        panelView.Height = Me.Height - panelView.Top
        panelView.Visible = False
        ' The preview panel overlays the main panel. Its OK button is pinned 20 pixels from the
        ' bottom-right, and the grid fills the space above it.
        btnViewOk.Top = panelView.Height - btnViewOk.Height - 20
        btnViewOk.Left = Me.Width - btnViewOk.Width - 20
        lblCount.Left = 10
        lblCount.Top = btnViewOk.Top
        viewDGV.Top = Label6.Height - 1
        viewDGV.Left = -1
        viewDGV.Width = Me.Width + 2
        viewDGV.Height = btnViewOk.Top - 20 - viewDGV.Top

        ' The shadow panel starts hidden, and no method in this class shows it again.
        panelShadow.Visible = False

    End Sub

    ''' <summary>
    ''' Every input box swaps to white-on-blue while focused and back on leaving, so the active
    ''' field stands out.
    ''' </summary>
    Private Sub txtTo_Enter(sender As Object, e As EventArgs) Handles _
          txtSenderId.Enter, txtTo.Enter, txtBCC.Enter, txtCC.Enter, txtMessage.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtTo_Leave(sender As Object, e As EventArgs) Handles _
          txtSenderId.Leave, txtTo.Leave, txtBCC.Leave, txtCC.Leave, txtMessage.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Arrow keys and Enter move focus by sending Tab or Shift+Tab keystrokes. Escape quits through
    ''' the same path as the Quit button.
    ''' </summary>
    Private Sub txtTo_KeyDown(sender As Object, e As KeyEventArgs) Handles _
          txtSenderId.KeyDown, txtTo.KeyDown, txtBCC.KeyDown, txtCC.KeyDown, txtMessage.KeyDown
        If e.KeyCode = Keys.Up Then
            System.Windows.Forms.SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New EventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Keys typed into a read-only To box go to ChangeTextForAll with the list "SELECTED,ALL". The
    ''' other methods branch on exactly these two strings.
    ''' </summary>
    Private Sub txtTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTo.KeyPress
        If txtTo.ReadOnly = True Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtTo, "SELECTED,ALL")
        End If
    End Sub
    ''' <summary>
    ''' Shows the preview. The main panel is disabled first and the wait forms are displayed while
    ''' viewSms_Selected fills viewDGV.
    ''' </summary>
    Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        panelMain.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Preview"
        pleasewaitform.lblMsg2.Text = "of Messages"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        viewSms_Selected()

        ' An empty preview reuses the OK handler to leave preview mode. In WhatsApp mode that also
        ' closes the whole form.
        If viewDGV.Rows.Count > 0 Then
            panelMain.Enabled = False
            lblTitle.Enabled = False
            panelView.Visible = True
            btnViewOk.Focus()
        Else
            MsgBox("No Records Found")
            btnViewOk_Click(btnViewOk, New EventArgs)
        End If
        ' The wait forms are closed here on both outcomes. btnQuit_Click closes them again, and
        ' that is harmless once they are already closed.
        WaitShadow.Close()
        pleasewaitform.Close()

    End Sub
    ''' <summary>
    ''' Sends exactly what the preview would show. It rebuilds viewDGV and sends one SMS per preview
    ''' row, then quits, so the form closes after sending.
    ''' </summary>
    Private Sub btnSendSms_Click(sender As Object, e As EventArgs) Handles btnSendSms.Click
        panelMain.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending Sms"
        pleasewaitform.lblMsg2.Text = "to " + txtTo.Text
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        viewSms_Selected()

        For Each viewDGVRow As DataGridViewRow In viewDGV.Rows
            ' Appending "" turns an empty cell into an empty string. The Mobile cell may hold
            ' several comma-joined numbers, and these are passed to SmsSend as one string.
            Dim viewDGVMobile As String = viewDGVRow.Cells("Mobile").Value & ""
            Dim viewDGVMessage As String = viewDGVRow.Cells("msg").Value & ""

            If rbtnSchedule.Checked = True Then
                Try
                    ' The date is parsed again for each row. A text that cannot be converted shows
                    ' the warning and skips that row, and the loop carries on with the rest.
                    Dim mdate As Date = Convert.ToDateTime(MaskedTextBox1.Text)
                    SmsSend(txtSenderId.Text, viewDGVMobile, viewDGVMessage, True, mdate.ToString)
                Catch ex As Exception
                    MsgBox("Date time not valid, Please Check")
                End Try
            Else
                SmsSend(txtSenderId.Text, viewDGVMobile, viewDGVMessage, False, "")
            End If
        Next
        btnQuit_Click(btnQuit, New EventArgs)
    End Sub
    ''' <summary>
    ''' Restores the caller named by meLoadFrom. Some callers are reached through indexed form
    ''' arrays or default instances, others through meLoadFromForm. An unmatched name enables
    ''' nothing, and the form still closes.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        If meLoadFrom = "singleledgerform" Then
            newSingleLedgerDisplayForm(slIndex).Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "AllLedgerFormNew" Then
            newAllLedgerForm(alIndex).Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = NameOf(OutStandingForm) Then
            newOutStandingForm(OutIndex).Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = PersonalDirectoryListForm.Name Then
            PersonalDirectoryListForm.Enabled = True
            PersonalDirectoryListForm.Focus()
        ElseIf meLoadFrom = PersonalDirectoryCreateForm.Name Then
            PersonalDirectoryCreateForm.Enabled = True
            PersonalDirectoryCreateForm.Focus()
        ElseIf meLoadFrom = "rentForm" Then
            rentForm.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "OpticalDetailForm" Then
            OpticalDetailForm.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "transactionform" Then
            ' For "transactionform" the caller is not a fixed form, so the object passed in
            ' meLoadFromForm is enabled instead.
            meLoadFromForm.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "CrmCustomerNewForm" Then
            CrmCustomerNewForm.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "CrmCustomerListForm" Then
            CrmCustomerListForm.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "rentModifyForm" Then
            rentModifyForm.Enabled = True
            rentModifyForm.DGV.Enabled = True
            rentModifyForm.panelSearch.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "StudentListForm" Then
            newStudentListForm(stdlIndex).Enabled = True
            newStudentListForm(stdlIndex).DGV.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = WavesOnlineCustomersForm.Name Then
            WavesOnlineCustomersForm.Enabled = True
            WavesOnlineCustomersForm.DGV.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = "LicenceModifyForm" Then
            meLoadFromForm.Enabled = True
            meFocusTo.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = VoucherEntryForm.Name Then
            meLoadFromForm.Enabled = True
            meFocusTo.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = RajVatPeriodForm.Name Then
            RajVatPeriodForm.Enabled = True
            meFocusTo.Enabled = True
            meFocusTo.focus()
        ElseIf meLoadFrom = transaction_OtherDetailform.Name Then
            transaction_OtherDetailform.Enabled = True
            meFocusTo.Enabled = True
            meFocusTo.focus()
        End If
        ' Runs for every branch, so the wait forms, this form and ShadowForm2 always close
        ' together.
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Close()
        ShadowForm2.Close()

    End Sub

    ''' <summary>
    ''' In WhatsApp mode the preview is the whole purpose, so leaving it quits. Otherwise it returns
    ''' to the editable main panel.
    ''' </summary>
    Private Sub btnViewOk_Click(sender As Object, e As EventArgs) Handles btnViewOk.Click
        If meLoadAs = "WhatsApp" Then
            btnQuit_Click(btnQuit, New EventArgs)
        Else
            panelMain.Enabled = True
            lblTitle.Enabled = True
            panelView.Visible = False
        End If
    End Sub

    Private Sub Button3_Enter(sender As Object, e As EventArgs) Handles btnSendSms.Enter, _
            btnViewOk.Enter, btnQuit.Enter, btnView.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub Button3_Leave(sender As Object, e As EventArgs) Handles btnSendSms.Leave, _
            btnViewOk.Leave, btnQuit.Leave, btnView.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Sends straight from myDGV without building a preview. On "ALL" every row is sent; on
    ''' "SELECTED" only rows whose "check" cell is True. The form quits after the loop.
    ''' </summary>
    Public Sub SendSms_Selected()

        For Each myDGVRow As DataGridViewRow In myDGV.Rows
            If txtTo.Text = "ALL" Or (txtTo.Text = "SELECTED" And myDGVRow.Cells("check").Value = True) Then
                Dim MobileA As String = String.Empty
                ' Calls ToString on the cell value, so the mobile column named by myMobileName
                ' must exist in the grid.
                If myDGVRow.Cells(myMobileName).Value.ToString.Length > 0 Then
                    MobileA = myDGVRow.Cells(myMobileName).Value
                End If
                ' CC and BCC numbers are appended with commas to each row's own number. For
                ' example, a row mobile "111" with CC "222" becomes "111,222". If the row has no
                ' number, only the CC/BCC text is used.
                If txtCC.Text.Trim.Length > 0 Then
                    If MobileA.Length > 0 Then
                        MobileA = MobileA + "," + txtCC.Text
                    Else
                        MobileA = txtCC.Text
                    End If
                End If
                If txtBCC.Text.Trim.Length > 0 Then
                    If MobileA.Length > 0 Then
                        MobileA = MobileA + "," + txtBCC.Text
                    Else
                        MobileA = txtBCC.Text
                    End If
                End If
                ' #Name# becomes the row's name plus a comma, or "Sir," when the name is empty.
                ' For example, "Dear #Name# hi" becomes "Dear Ravi, hi".
                Dim msg As String = Replace(txtMessage.Text, "#Name#", IIf(myDGVRow.Cells(mySendName).Value.ToString.Length > 0, myDGVRow.Cells(mySendName).Value.ToString + ",", "Sir,"))
                ' A row with no number at all closes the wait forms and shows a message. The loop
                ' still continues to later rows and quits at the end.
                If MobileA.Length = 0 Then
                    pleasewaitform.Close()
                    WaitShadow.Close()
                    MsgBox("Mobile No. not feeded")
                    panelMain.Enabled = True
                    txtTo.Focus()
                Else
                    SmsSend(txtSenderId.Text, MobileA, msg, False, "")
                End If
            End If
        Next
        btnQuit_Click(btnQuit, New EventArgs)

    End Sub
    ''' <summary>
    ''' Table-based variant that fills rent placeholders #Name#, #DueAmount#, #EntryDate# and
    ''' #EntryNo# from the fixed columns gene1, final, chdate and challan.
    ''' </summary>
    Public Sub SendSms_Selected_Rent()
        For Each myDtRow As DataRow In myDt.Rows
            Dim MobileA As String = String.Empty
            ' The "mobile" column is preferred. "gene2" is the fallback number when "mobile" is
            ' empty.
            If myDtRow("mobile").ToString.Length > 0 Then
                MobileA = myDtRow("mobile")
            ElseIf myDtRow("gene2").ToString.Length > 0 Then
                MobileA = myDtRow("gene2")
            Else
                MobileA = String.Empty
            End If
            If txtCC.Text.Trim.Length > 0 Then
                If MobileA.Length > 0 Then
                    MobileA = MobileA + "," + txtCC.Text
                Else
                    MobileA = txtCC.Text
                End If
            End If
            If txtBCC.Text.Trim.Length > 0 Then
                If MobileA.Length > 0 Then
                    MobileA = MobileA + "," + txtBCC.Text
                Else
                    MobileA = txtBCC.Text
                End If
            End If
            ' Writes the substituted text back into txtMessage and sends that text. chdate must
            ' convert to a date for the dd-MM-yyyy formatting.
            txtMessage.Text = Replace(Replace(Replace(Replace(txtMessage.Text, "#Name#", IIf(myDtRow("gene1").ToString.Length > 0, myDtRow("gene1").ToString + ",", "Sir,")), "#DueAmount#", myDtRow("final")), "#EntryDate#", Format(Convert.ToDateTime(myDtRow("chdate")), "dd-MM-yyyy")), "#EntryNo#", myDtRow("challan"))
            If MobileA.Length = 0 Then
                pleasewaitform.Close()
                WaitShadow.Close()
                MsgBox("Mobile No. not feeded")
                panelMain.Enabled = True
                txtTo.Focus()
            Else
                SmsSend(txtSenderId.Text, MobileA, txtMessage.Text, False, "")
            End If
        Next
        btnQuit_Click(btnQuit, New EventArgs)

    End Sub
    ''' <summary>
    ''' The schedule date box is shown, and given focus, only while scheduled sending is selected.
    ''' </summary>
    Private Sub rbtnSchedule_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSchedule.CheckedChanged
        If rbtnSchedule.Checked = True Then
            panelSchedule.Visible = True
            MaskedTextBox1.Focus()
        Else
            panelSchedule.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills viewDGV with one row per recipient and the expanded message. btnView_Click and
    ''' btnSendSms_Click both call it, and viewDGV needs sno, Mobile, Length and msg columns.
    ''' </summary>
    Public Sub viewSms_Selected()
        viewDGV.DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular)
        viewDGV.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular)
        ' The message column takes whatever width is left after the sno and Mobile columns, minus
        ' a 10-pixel margin.
        viewDGV.Columns("msg").Width = Me.Width - viewDGV.Columns("sno").Width - viewDGV.Columns("Mobile").Width - 10
        Dim sno As Double = 1
        viewDGV.Rows.Clear()
        If Trim(smsFromDTorDGV + String.Empty) <> "dt" Then
            ' Any To text other than "ALL" or "SELECTED" is treated as a typed number and handled
            ' by the manual branch below.
            If txtTo.Text = "ALL" Or txtTo.Text = "SELECTED" Then
                For Each myDGVRow As DataGridViewRow In myDGV.Rows
                    ' The grid is filtered the same way as in SendSms_Selected, so the preview
                    ' matches the rows that method would send.
                    If txtTo.Text = "ALL" Or (txtTo.Text = "SELECTED" And myDGVRow.Cells("check").Value = True) Then
                        Dim Mobile As String = String.Empty
                        If myDGVRow.Cells(myMobileName).Value.ToString.Length > 0 Then
                            Mobile = myDGVRow.Cells(myMobileName).Value
                        End If
                        If txtCC.Text.Trim.Length > 0 Then
                            If Mobile.Length > 0 Then
                                Mobile = Mobile + "," + txtCC.Text
                            Else
                                Mobile = txtCC.Text
                            End If
                        End If

                        If txtBCC.Text.Trim.Length > 0 Then
                            If Mobile.Length > 0 Then
                                Mobile = Mobile + "," + txtBCC.Text
                            Else
                                Mobile = txtBCC.Text
                            End If
                        End If
                        Dim msg As String = txtMessage.Text
                        ' Each placeholder is replaced only if present. Empty values become "Sir"
                        ' for #Name# and a single space for the others, so no literal tag is left
                        ' in the text.
                        If InStr(msg, "#Name#") > 0 Then
                            msg = Replace(msg, "#Name#", IIf(myDGVRow.Cells(mySendName).Value.ToString.Trim.Length > 0, myDGVRow.Cells(mySendName).Value.ToString.Trim & "", "Sir"))
                        End If

                        If InStr(msg, "#Code#") > 0 Then
                            msg = Replace(msg, "#Code#", IIf(myDGVRow.Cells(mySendCode).Value.ToString.Trim.Length > 0, myDGVRow.Cells(mySendCode).Value.ToString.Trim & "", " "))
                        End If
                        If InStr(msg, "#EDate#") > 0 Then
                            ' Date placeholders are filled only when the cell passes IsDate. The
                            ' value is inserted as the cell renders it, not reformatted.
                            msg = Replace(msg, "#EDate#", IIf(IsDate(myDGVRow.Cells(mySendEDate).Value), myDGVRow.Cells(mySendEDate).Value & "", " "))
                        End If
                        If InStr(msg, "#DOB#") > 0 Then
                            msg = Replace(msg, "#DOB#", IIf(IsDate(myDGVRow.Cells(mySendDOB).Value), myDGVRow.Cells(mySendDOB).Value & "", " "))
                        End If

                        If InStr(msg, "#MOBILEV#") > 0 Then
                            msg = Replace(msg, "#MOBILEV#", IIf((myDGVRow.Cells(myMobileVeify).Value & String.Empty).ToString.Trim.Length > 0, myDGVRow.Cells(myMobileVeify).Value & "", " "))
                        End If
                        If InStr(msg, "#LOGINID#") > 0 Then
                            msg = Replace(msg, "#LOGINID#", IIf((myDGVRow.Cells(myLoginId).Value & String.Empty).ToString.Trim.Length > 0, myDGVRow.Cells(myLoginId).Value & "", " "))
                        End If
                        If InStr(msg, "#BRANCH#") > 0 Then
                            msg = Replace(msg, "#BRANCH#", IIf((myDGVRow.Cells(myBranch).Value & String.Empty).ToString.Trim.Length > 0, myDGVRow.Cells(myBranch).Value & "", " "))
                        End If
                        If InStr(msg, "#USERID#") > 0 Then
                            msg = Replace(msg, "#USERID#", IIf((myDGVRow.Cells(myUserId).Value & String.Empty).ToString.Trim.Length > 0, myDGVRow.Cells(myUserId).Value & "", " "))
                        End If
                        If InStr(msg, "#PASS#") > 0 Then
                            msg = Replace(msg, "#PASS#", IIf((myDGVRow.Cells(myPassWord).Value & String.Empty).ToString.Trim.Length > 0, myDGVRow.Cells(myPassWord).Value & "", " "))
                        End If
                        ' Ledger and outstanding callers get extra placeholders read from fixed
                        ' grid columns, chosen by meLoadFrom.
                        If meLoadFrom = "AllLedgerFormNew" Then
                            If InStr(msg, "[BH_LEDBALCUR]") > 0 Then
                                ' A balance shows as debit when Debitv is not "-", otherwise as
                                ' credit. For example, Debitv "500" gives "500 Dr"; Debitv "-"
                                ' with CreditV "200" gives "200 Cr". If both are "-", a space is
                                ' inserted.
                                msg = Replace(msg, "[BH_LEDBALCUR]", IIf((myDGVRow.Cells("Debitv").Value & String.Empty).ToString.Trim <> "-", myDGVRow.Cells("DebitV").Value & " Dr", IIf((myDGVRow.Cells("CreditV").Value & String.Empty).ToString.Trim <> "-", myDGVRow.Cells("CreditV").Value & " Cr", " ")))
                            End If
                        ElseIf meLoadFrom = "OutStandingForm" Then
                            If InStr(msg, "[DATE]") > 0 Then
                                msg = Replace(msg, "[DATE]", myDGVRow.Cells("DATE").Value & String.Empty)
                            End If
                        End If

                        ' Rows with no recipient are left out of the preview. Length is the
                        ' trimmed message length shown for each row.
                        If Mobile.Length > 0 Then
                            viewDGV.Rows.Add()
                            Dim vDGVRow As DataGridViewRow = viewDGV.Rows(viewDGV.Rows.Count - 1)
                            vDGVRow.Cells("sno").Value = sno
                            vDGVRow.Cells("Mobile").Value = Mobile
                            vDGVRow.Cells("Length").Value = Len(Trim(msg))
                            vDGVRow.Cells("msg").Value = msg
                        End If
                        ' sno advances for every matching grid row, added or not, so the numbering
                        ' follows the source rows.
                        sno = sno + 1
                    End If
                Next
            Else
                ' Manual entry: To, CC and BCC each become a separate preview row, numbered 1, 2
                ' and 3, with the unexpanded message. Empty boxes add no row.
                Dim Mobile As String = String.Empty
                Dim msg As String = txtMessage.Text
                If txtTo.Text.Trim.Length > 0 Then
                    Mobile = txtTo.Text
                End If
                If Mobile.Length > 0 Then
                    viewDGV.Rows.Add()
                    Dim vDGVRow As DataGridViewRow = viewDGV.Rows(viewDGV.Rows.Count - 1)
                    vDGVRow.Cells("sno").Value = 1
                    vDGVRow.Cells("Mobile").Value = Mobile
                    vDGVRow.Cells("Length").Value = Len(Trim(msg))
                    vDGVRow.Cells("msg").Value = msg
                End If
                Mobile = ""
                If txtCC.Text.Trim.Length > 0 Then
                    Mobile = txtCC.Text
                End If
                If Mobile.Length > 0 Then
                    viewDGV.Rows.Add()
                    Dim vDGVRow As DataGridViewRow = viewDGV.Rows(viewDGV.Rows.Count - 1)
                    vDGVRow.Cells("sno").Value = 2
                    vDGVRow.Cells("Mobile").Value = Mobile
                    vDGVRow.Cells("Length").Value = Len(Trim(msg))
                    vDGVRow.Cells("msg").Value = msg
                End If
                Mobile = ""
                If txtBCC.Text.Trim.Length > 0 Then
                    Mobile = txtBCC.Text
                End If
                If Mobile.Length > 0 Then
                    viewDGV.Rows.Add()
                    Dim vDGVRow As DataGridViewRow = viewDGV.Rows(viewDGV.Rows.Count - 1)
                    vDGVRow.Cells("sno").Value = 3
                    vDGVRow.Cells("Mobile").Value = Mobile
                    vDGVRow.Cells("Length").Value = Len(Trim(msg))
                    vDGVRow.Cells("msg").Value = msg
                End If
            End If
        Else
            ' Table mode, used with tax-period data. Placeholders come from the fixed columns
            ' amount, tax and tin, plus the myDateFrom and myDateTo fields.
            For Each myDtRow As DataRow In myDt.Rows
                Dim Mobile As String = String.Empty
                If myDtRow(myMobileName).ToString.Length > 0 Then
                    Mobile = myDtRow(myMobileName)
                End If
                If txtCC.Text.Trim.Length > 0 Then
                    If Mobile.Length > 0 Then
                        Mobile = Mobile + "," + txtCC.Text
                    Else
                        Mobile = txtCC.Text
                    End If
                End If
                If txtBCC.Text.Trim.Length > 0 Then
                    If Mobile.Length > 0 Then
                        Mobile = Mobile + "," + txtBCC.Text
                    Else
                        Mobile = txtBCC.Text
                    End If
                End If
                Dim msg As String = txtMessage.Text
                If InStr(msg, "[BF_TAXABLE]") > 0 Then
                    msg = Replace(msg, "[BF_TAXABLE]", IIf((myDtRow("amount") & String.Empty).ToString.Trim.Length > 0, myDtRow("amount") & "", " "))
                End If
                If InStr(msg, "[BF_TAXAMO]") > 0 Then
                    msg = Replace(msg, "[BF_TAXAMO]", IIf((myDtRow("tax") & String.Empty).ToString.Trim.Length > 0, myDtRow("tax") & "", " "))
                End If
                If InStr(msg, "[BH_PARTYTIN]") > 0 Then
                    msg = Replace(msg, "[BH_PARTYTIN]", IIf((myDtRow("tin") & String.Empty).ToString.Trim.Length > 0, myDtRow("tin") & "", " "))
                End If
                ' Both period dates use dd-MM-yyyy, matching the rent and schedule formats
                ' elsewhere in the form.
                If InStr(msg, "[DATEFROM]") > 0 Then
                    msg = Replace(msg, "[DATEFROM]", Format(myDateFrom, "dd-MM-yyyy"))
                End If
                If InStr(msg, "[DATETO]") > 0 Then
                    msg = Replace(msg, "[DATETO]", Format(myDateTo, "dd-MM-yyyy"))
                End If

                If Mobile.Length > 0 Then
                    viewDGV.Rows.Add()
                    Dim vDGVRow As DataGridViewRow = viewDGV.Rows(viewDGV.Rows.Count - 1)
                    vDGVRow.Cells("sno").Value = sno
                    vDGVRow.Cells("Mobile").Value = Mobile
                    vDGVRow.Cells("Length").Value = Len(Trim(msg))
                    vDGVRow.Cells("msg").Value = msg
                    ' Rows whose trimmed message is 160 characters or more are painted red, the
                    ' same 160 limit the character counter uses.
                    If Len(Trim(msg)) > 159 Then
                        viewDGV.Rows(viewDGV.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Red
                    End If

                    ' In table mode sno advances only when a row is actually added, so numbering
                    ' has no gaps.
                    sno = sno + 1
                End If
            Next

        End If
        ' The count reflects the rows added to the preview, not the number of source rows.
        lblCount.Text = "Total Messages : " & viewDGV.Rows.Count
    End Sub
    ''' <summary>
    ''' Shows how many characters remain of 160, measured on the trimmed text. For example, 150
    ''' characters gives 10 in green, and 165 gives -5 in red. Exactly 160 gives 0, which is already
    ''' red.
    ''' </summary>
    Private Sub txtMessage_TextChanged(sender As Object, e As EventArgs) Handles txtMessage.TextChanged
        lblChrCount.Text = 160 - Val(txtMessage.Text.Trim.Length)
        If Val(lblChrCount.Text) < 1 Then
            lblChrCount.ForeColor = Color.Red
        Else
            lblChrCount.ForeColor = Color.Green
        End If
    End Sub
    Private Sub viewDGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles viewDGV.CellClick
        ' Only clicks on the fifth column (index 4) of a data row act. Header clicks have RowIndex
        ' -1 and are ignored.
        If e.ColumnIndex = 4 AndAlso e.RowIndex >= 0 Then
            ' The row's message, two blank lines and the company info from GetWhatsAppCompanyInfo
            ' are URL-encoded together and sent to the row's Mobile value.
            Dim message As String = HttpUtility.UrlEncode(viewDGV.Rows(e.RowIndex).Cells("msg").Value & vbCrLf & vbCrLf & GetWhatsAppCompanyInfo())
            WhatsAppModule.SendWhatsAppMessage(viewDGV.Rows(e.RowIndex).Cells("Mobile").Value, message, "", "", "", "")
        End If
    End Sub
End Class
