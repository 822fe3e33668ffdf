' Drives the ledger screen's filter panel and its clickable command labels. The filter text boxes
' share Enter, Leave and KeyDown handlers that highlight the focused box and turn Enter, Down, Up,
' Page Down and Escape into tab moves or the OK and Cancel actions; several boxes cycle through
' fixed option lists via ChangeTextForAll. OK saves the current range in mydf/mytodt, parses the
' new dates, sets myPosFilt to "yes" and reloads the grid through loadVoucherOf_Single_ledger
' behind a wait overlay, then clears the filter inputs. Command labels send keystrokes with
' SendKeys so the form's own keyboard handling does the work, and the Excel picture box awaits
' Reports_ExportsAll while the form is disabled.
Imports System.IO
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

#Region "Common Coding"

    ''' <summary>
    ''' sender is typed Object, so BackColor, ForeColor and Name are resolved by late binding at run
    ''' time, which needs Option Strict Off.
    ''' </summary>
    Private Sub txtFilter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltNarr.Enter, txtFiltGroup.Enter, txtFiltOrder.Enter, txtFiltOthers.Enter, txtFiltOrderType.Enter, txtFiltNarrType.Enter, txtFiltVchType.Enter, txtFiltVchNoType.Enter, txtFiltAmountType.Enter, txtFiltVchNo.Enter, txtFiltAmo2.Enter, txtFiltAmo1.Enter, txtFiltLed.Enter, txtFiltLastYear.Enter, txtDateTo.Enter, txtDateFrom.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
        ' For the two date boxes, Home moves the caret to the start so editing begins at the first
        ' character of the date.
        If sender.Name = "txtDateFrom" Or sender.Name = "txtDateTo" Then
            SendKeys.Send("{Home}")
        End If
    End Sub
    ''' <summary>
    ''' Restores the panel's own background with blue text, unlike the white-on-blue focused look.
    ''' </summary>
    Private Sub txtFilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltNarr.Leave, txtFiltGroup.Leave, txtFiltOrder.Leave, txtFiltOthers.Leave, txtFiltOrderType.Leave, txtFiltNarrType.Leave, txtFiltVchType.Leave, txtFiltVchNoType.Leave, txtFiltAmountType.Leave, txtFiltVchNo.Leave, txtFiltAmo2.Leave, txtFiltAmo1.Leave, txtFiltLed.Leave, txtFiltLastYear.Leave, txtDateTo.Leave, txtDateFrom.Leave
        sender.BackColor = Me.panelFilter.BackColor
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltNarr.KeyDown, txtFiltGroup.KeyDown, txtFiltOrder.KeyDown, txtFiltOthers.KeyDown, txtFiltOrderType.KeyDown, txtFiltNarrType.KeyDown, txtFiltVchType.KeyDown, txtFiltVchNoType.KeyDown, txtFiltAmountType.KeyDown, txtFiltVchNo.KeyDown, txtFiltAmo2.KeyDown, txtFiltAmo1.KeyDown, txtFiltLed.KeyDown, txtFiltLastYear.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Next Then
            btnFiltOk_Click(btnFiltOk, New System.EventArgs)
        End If
    End Sub
    Private Sub btnFiltCancel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFiltOk.Enter, btnFiltCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnFiltCancel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFiltOk.Leave, btnFiltCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Clearing myPosFilt returns the form to its normal state, which is what lets the summary and
    ''' pdc labels act again.
    ''' </summary>
    Private Sub btnFiltCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltCancel.Click
        myPosFilt = String.Empty
        Me.cmbGraphStyle.Enabled = True
        panelPrintShadow.Visible = False
        panelFilter.Visible = False
        DGV.Enabled = True
        DGV.Focus()
        panelButton.Enabled = True
    End Sub
    ''' <summary>
    ''' The previous range is kept in mydf/mytodt before parsing. A date box whose text fails IsDate
    ''' leaves that end of the range unchanged, so a valid From with a non-date To changes only
    ''' myFromDate.
    ''' </summary>
    Private Sub btnFiltOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltOk.Click
        Me.cmbGraphStyle.Enabled = True
        panelPrintShadow.Visible = False
        panelFilter.Visible = False
        panelButton.Enabled = True
        mydf = myFromDate
        mytodt = myToDate
        If IsDate(txtDateFrom.Text) Then myFromDate = Convert.ToDateTime(txtDateFrom.Text)
        If IsDate(txtDateTo.Text) Then myToDate = Convert.ToDateTime(txtDateTo.Text)
        ' While myPosFilt is "yes", the summary and pdc labels do nothing, because they act only
        ' on an empty value or their own value.
        myPosFilt = "yes"
        Me.Refresh()
        ' Closing before Show resets the overlay if it is already open from an earlier action.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Loading Records"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        ' The grid is emptied first so loadVoucherOf_Single_ledger fills it from scratch rather
        ' than appending.
        DGV.Rows.Clear()
        Me.Refresh()
        Call loadVoucherOf_Single_ledger()
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Refresh()
        DGV.Enabled = True
        DGV.Focus()
        ' Only the ledger, group, narration, amount and voucher-number inputs are reset after
        ' loading; the date and option boxes keep their values for the next filter.
        filtPartyCodeList = ""
        filtGroupCodeList = ""
        txtFiltLed.Text = ""
        txtFiltGroup.Text = ""
        txtFiltNarr.Text = ""
        txtFiltAmo1.Text = "0.00"
        txtFiltAmo2.Text = "0.00"
        txtFiltVchNo.Text = ""
        ' An empty result shows a message and leaves the form through ExitFromMe.
        If DGV.Rows.Count = 0 Then
            MsgBox("No Record Found")
            ExitFromMe()
        End If
    End Sub

    ''' <summary>
    ''' Passes the pressed key's code and a comma-separated option list to ChangeTextForAll, the
    ''' same pattern used by the other option boxes below.
    ''' </summary>
    Private Sub txtFiltLastYear_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltLastYear.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    ''' <summary>
    ''' YES moves From back one year from financialyearfrom so the range reaches into the previous
    ''' year; any other text resets From to financialyearfrom.
    ''' </summary>
    Private Sub txtFiltLastYear_TextChanged(sender As Object, e As EventArgs) Handles txtFiltLastYear.TextChanged
        If Me.txtFiltLastYear.Text = "YES" Then
            Me.txtDateFrom.Text = Format(DateAdd(DateInterval.Year, -1, financialyearfrom), "dd-MM-yyyy")
        Else
            Me.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        End If
    End Sub
    ''' <summary>
    ''' A space typed into an empty ledger box opens a new ledgerform picker in multiselect mode in
    ''' the next newLedgerForm slot and disables this form.
    ''' </summary>
    Private Sub txtFiltLed_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltLed.KeyPress
        If Asc(e.KeyChar) = 32 And txtFiltLed.Text.Trim.Length = 0 Then
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()
            Me.Enabled = False
        End If
    End Sub
    Private Sub txtFiltGroup_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltGroup.KeyPress
        If Asc(e.KeyChar) = 32 And txtFiltLed.Text.Trim.Length = 0 Then
        End If
    End Sub
    Private Sub txtFilNarrType_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltNarrType.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Any Where,In Start,Exact")
    End Sub
    Private Sub txtFilAmountType_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltAmountType.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Both,Debit,Credit")
    End Sub
    Private Sub txtFilVchType_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltVchType.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "ALL,RECEIPT,PAYMENT,DEBIT NOTE,CREDIT NOTE,CONTRA,SALES,PURCHASE")
    End Sub
    Private Sub txtFilvCHNOType_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltVchNoType.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Any Where,In Start,Exact")
    End Sub
    Private Sub txtFilOrder_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOrder.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Date,DateTime,Voucher No.,Remark")
    End Sub
    Private Sub txtFilOrderType_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOrderType.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Ascending,Descending")
    End Sub
    Private Sub txtOthers_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOthers.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "NO,YES,ONLY")
    End Sub
    ''' <summary>
    ''' Derives the previous company id with Get_PreviousAlfaNumericValue and looks it up in the
    ''' login database's company table. If a row exists, LastConn is pointed at that company's data
    ''' file HMS-&lt;id&gt;.MDB under the DATA folder and True is returned; otherwise it returns
    ''' False and LastConn is untouched, though LastCompid is updated either way.
    ''' </summary>
    Function Check_LastYear() As Boolean
        Check_LastYear = False
        LastCompid = Get_PreviousAlfaNumericValue(compid)
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from company where type='ZZZZZYYYY' and id=? "
        ' OleDb binds ? placeholders by position, so the parameter name is not used and the order
        ' of Add calls must follow the placeholders.
        cmd.Parameters.AddWithValue("@id", LastCompid)
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        If dt.Rows.Count > 0 Then
            LastConn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & My.Application.Info.DirectoryPath & "\DATA\" & "HMS-" & LastCompid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
            Check_LastYear = True
        End If
    End Function

#End Region

#Region "Common Button Function"
    ''' <summary>
    ''' Each command label sends the keystroke that the form's keyboard handling already answers, so
    ''' a click and its shortcut share one path; SendKeys goes to whichever control has focus.
    ''' </summary>
    Private Sub LblNewVoucherCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblNewVoucherCmd.Click
        SendKeys.Send("^(V)")
    End Sub
    Private Sub LblCopyVoucherCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblCopyVoucherCmd.Click
        SendKeys.Send("^(X)")
    End Sub

    Private Sub LblModifyCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{Enter}")
    End Sub
    Private Sub LblDetailCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblDetailCmd.Click
        SendKeys.Send("{F4}")
    End Sub
    Private Sub LblOutstandingCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblOutstandingCmd.Click
        SendKeys.Send("{F6}")
    End Sub
    Private Sub LblStyleCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblStyleCmd.Click
        SendKeys.Send("{F5}")
    End Sub
    ''' <summary>
    ''' Toggles the summary view: Ctrl+R when no special view is active, Escape when myPosFilt is
    ''' "summary", and nothing for any other value such as "yes".
    ''' </summary>
    Private Sub LblSummaryCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblSummaryCmd.Click
        If myPosFilt = String.Empty Then
            SendKeys.Send("^(R)")
        ElseIf myPosFilt = "summary" Then
            SendKeys.Send("{Esc}")
        End If
    End Sub
    Private Sub LblDelLineCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblDelLineCmd.Click
        SendKeys.Send("{Delete}")
    End Sub
    Private Sub LblUnDoLineCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblUnDoLineCmd.Click
        SendKeys.Send("^(Z)")
    End Sub
    Private Sub LblFilterCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblFilterCmd.Click
        SendKeys.Send("{F10}")
    End Sub
    ''' <summary>
    ''' Same toggle as the summary label, using Ctrl+T for the pdc view.
    ''' </summary>
    Private Sub LblPdcCmd_Click(sender As System.Object, e As System.EventArgs) Handles LblPdcCmd.Click
        If myPosFilt = String.Empty Then
            SendKeys.Send("^(T)")
        ElseIf myPosFilt = "pdc" Then
            SendKeys.Send("{Esc}")
        End If
    End Sub
    Private Sub LblDateUpto_Click(sender As System.Object, e As System.EventArgs) Handles LblDateUpto.Click
        SendKeys.Send("^(D)")
    End Sub
    Private Sub LblPhone_Click(sender As System.Object, e As System.EventArgs) Handles LblPhone.Click
        ' Concatenating String.Empty turns a Nothing mobile number into an empty string, so a
        ' missing number is treated as empty and no call notification is sent.
        If Trim(UserPower.UserMobileNo & String.Empty).Length > 0 Then
            Dim argPara As New ArgumentNotification
            argPara._msg = LblPhone.Text
            ' The "Mobile : " prefix is removed from compMobile so only the number is passed as
            ' the target.
            argPara._toMobile = Replace(compMobile, "Mobile : ", "")
            argPara._totype = "O"
            argPara._notify_type = "Call"
            argPara._voucherno = 0
            argPara._entry_type_for_title = "Call"
            ' RunWorkerAsync is skipped while the shared worker is still busy.
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(argPara)
        End If
    End Sub
#End Region

#Region "Excel Export Works"
    ''' <summary>
    ''' The value must lie between zero and Maximum, which pbExcel_Click sets to the grid's row
    ''' count; otherwise ProgressBar throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub ReportProgress_PleasewaitFormPgBar(intPg As Integer)
        pleasewaitform.pgBar.Value = intPg
    End Sub
    Private Sub btnPrnt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btnPrnt.KeyDown
        ' Pressing 2 on the print button sets PrintCopies to 2 and then runs the normal print
        ' click.
        If e.KeyCode = Keys.D2 Or e.KeyCode = Keys.NumPad2 Then
            PrintCopies = 2
            btnPrint_Click(btnPrnt, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' As an Async Sub, the UI thread stays free while the export is awaited, and the disabled form
    ''' blocks input during that time.
    ''' </summary>
    Private Async Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click

        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Me.Enabled = False
        ExcelReturnStatus = False

        pleasewaitform.lblMsg2.Text = "Generating Excel"
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0

        ' The bar's maximum is the grid's row count, so progress reported by the export is
        ' measured in rows.
        pleasewaitform.pgBar.Maximum = DGV.Rows.Count

        ExcelReturnStatus = Await Reports_ExportsAll("DirectExport")
        ' The wait form is closed and this form re-enabled only when the export returns True.
        If ExcelReturnStatus = True Then
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Focus()
            Me.Enabled = True
            DGV.Focus()
        End If


    End Sub
#End Region
End Class
