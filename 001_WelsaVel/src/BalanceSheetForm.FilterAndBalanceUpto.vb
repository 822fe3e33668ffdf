' Sets the "upto" date and opening-balance options for the balance sheet form and recomputes
' ledger balances from the vouchers table. The filter panel's text boxes move focus with Enter,
' Escape and Up. Their Validating handlers rewrite dates as dd-MM-yyyy and move the year into the
' financial year, and set dateValidated, which the Enter handlers read. On OK, Balance_Upto and
' Balance_Upto_Groups run only when the inputs changed, then the report views are rebuilt and the
' panel is closed. GetOpening separately runs a voucher balance forward from myOpening and
' myOpType into the shared Old_Opening and Old_Opntype fields.
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the txtFiltOpe text seen by the last Balance_Upto run. It starts as Nothing, which VB
    ''' string comparison treats as empty, so the first OK with "YES" or "NO" always recomputes.
    ''' </summary>
    Private lastFiltOpe As String

    ''' <summary>
    ''' Any exception, including a Convert.ToDateTime failure on the date texts, shows the full
    ''' exception text and skips the cancel call at the end, so the filter panel stays open.
    ''' </summary>
    Private Sub btnFiltOk_Click(sender As System.Object, e As System.EventArgs) Handles btnFiltOk.Click
        Try
            ' Balances are recomputed only when the upto date or the opening option changed since the
            ' last run or the from date is not the financial year start; the report views are rebuilt every time.
            If myDateUpTo <> Convert.ToDateTime(txtFiltTo.Text) Or Convert.ToDateTime(txtFiltFrom.Text) <> financialyearfrom Or txtFiltOpe.Text <> lastFiltOpe Then
                ' The label shows the upto date as dd-MMM-yyyy, while the text boxes keep the
                ' dd-MM-yyyy form that the Validating handlers produce.
                trialUptoDate = Convert.ToDateTime(txtFiltTo.Text)
                lblUpto.Text = Format((trialUptoDate), "dd-MMM-yyyy")
                txtDateFrom.Text = Format(Convert.ToDateTime(txtFiltFrom.Text), "dd-MM-yyyy")
                txtDateTo.Text = Format((trialUptoDate), "dd-MM-yyyy")
                ' Balance_Upto also stores myDateUpTo and lastFiltOpe, which the condition above
                ' compares on the next OK.
                Balance_Upto()
                Balance_Upto_Groups()
            End If
            Me.BalanceSheet_WithDetail_Level2(ALTkey)
            Me.VERTICAL_BALACNESHEET()
            Me.HORIZONTAL_BALANCESHEET()
            ' Reuses the cancel handler to hide the panel and return focus to whichever report
            ' grid is showing.
            Me.btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The vertical panel is checked first; if neither report panel is visible, the filter panel is
    ''' hidden and no control is given focus.
    ''' </summary>
    Private Sub btnFiltCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnFiltCancel.Click
        panelFilter.Visible = False : panelShadow.Visible = False

        If PanelVerticcle.Visible = True Then
            PanelVerticcle.Enabled = True : DGV_VERT.Enabled = True : DGV_VERT.Focus()
        ElseIf PanelHorizontal.Visible = True Then
            PanelHorizontal.Enabled = True : DGV_GL.Enabled = True : DGV_GL.Focus()
        End If
    End Sub

    Private Sub txtFiltDate_Enter(sender As Object, e As System.EventArgs) Handles txtFiltFrom.Enter, txtFiltTo.Enter
        ' sender is typed Object, so BackColor and ForeColor are set through late binding on
        ' whichever text box raised the event.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub txtFiltDate_Leave(sender As Object, e As System.EventArgs) Handles txtFiltFrom.Leave, txtFiltTo.Leave, txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.OldLace : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtFiltFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFiltFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Moving focus fires txtFiltFrom's Validating. If it cancels, focus stays put and
            ' dateValidated stays False, so the else branch keeps the cursor in the from box. If
            ' it passes, Validated sets the flag, which is cleared here for the next Enter.
            txtFiltTo.Focus()
            If dateValidated = True Then
                txtFiltTo.Focus()
                dateValidated = False
            Else
                txtFiltFrom.Focus()
            End If
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            ' Up arrow sends Shift+Tab, which moves focus to the previous control in tab order.
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtFiltTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFiltTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' Same pattern as the from box: the focus change runs txtFiltTo's Validating, and the
            ' flag chooses whether the cursor moves on to the opening option or returns to the to
            ' box.
            txtFiltOpe.Focus()
            If dateValidated = True Then
                txtFiltOpe.Focus()
            Else
                txtFiltTo.Focus()
            End If
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtFiltOpe_Enter(sender As Object, e As System.EventArgs) Handles txtFiltOpe.Enter, txtFiltBal.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub txtFiltOpe_Leave(sender As Object, e As System.EventArgs) Handles txtFiltOpe.Leave, txtFiltBal.Leave
        sender.BackColor = Color.OldLace : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtFiltOpe_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFiltOpe.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltBal.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtFiltOpe_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOpe.KeyPress
        ' Each key press is passed with its character code, this box and the option list "YES,NO"
        ' to ChangeTextForAll.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltOpe, "YES,NO")
    End Sub

    Private Sub txtFiltBal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFiltBal.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            btnFiltOk.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtFiltBal_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltBal.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltBal, "YES,NO")
    End Sub

    Private Sub btnfilt_Enter(sender As Object, e As System.EventArgs) Handles btnFiltOk.Enter, btnFiltCancel.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnFilt_Leave(sender As Object, e As System.EventArgs) Handles btnFiltOk.Leave, btnFiltCancel.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnFilt_KeyDown(sender As Object, e As KeyEventArgs) Handles btnFiltOk.KeyDown, btnFiltCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape on the buttons returns to the vertical or horizontal grid, as the cancel
            ' button does.
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        End If
    End Sub

    Private Sub DateTimePicker3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        ' Choosing a date in the picker fills the to box and moves on to the opening option,
        ' following the same order as the Enter key path.
        txtFiltTo.Text = Format((Me.DateTimePicker3.Value), "dd-MM-yyyy")
        txtFiltOpe.Focus()
    End Sub

    Private Sub DateTimePicker4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        txtFiltFrom.Text = Format(DateTimePicker4.Value, "dd-MM-yyyy")
        txtFiltTo.Focus()
    End Sub

    Private Sub txtFiltFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFiltFrom.Validating
        ' Text of three characters or fewer, including an empty box, is not checked and passes
        ' validation, so Validated still sets dateValidated.
        If Trim(txtFiltFrom.Text).Length > 3 Then
            If IsDate(txtFiltFrom.Text) = False Then
                MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtFiltFrom.Focus()
            Else
                txtFiltFrom.Text = Format(CDate(txtFiltFrom.Text), "dd-MM-yyyy")
                Dim dt As Date
                Date.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt)
                ' Mid keeps the "dd-MM" prefix and only the year is swapped. With a financial year
                ' from April of Y to March of Y+1, a day in May of Y+1 is past the end and becomes
                ' year Y, and a day in January of Y is before the start and becomes Y+1. The loop
                ' reparses after each swap until the date falls inside the range.
                Do
                    If dt >= financialyearfrom And dt <= financialyearto Then
                        Exit Do
                    ElseIf dt < financialyearfrom Then
                        txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearto)
                    ElseIf dt > financialyearto Then
                        txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearfrom)
                    End If
                    Date.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt)
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Read by the Enter key handlers to decide whether focus may move on.
    ''' </summary>
    Private Sub txtFiltFrom_Validated(sender As Object, e As System.EventArgs) Handles txtFiltFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtFiltTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFiltTo.Validating
        Dim enteredDate As Date
        ' Unlike the from box, this parses with DateCulture and has no length check, so empty or
        ' short text is rejected and keeps focus here.
        If Date.TryParse(txtFiltTo.Text, DateCulture, System.Globalization.DateTimeStyles.None, enteredDate) = False Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtFiltTo.Focus()
        Else
            txtFiltTo.Text = Format(enteredDate, "dd-MM-yyyy")
            Dim dt As Date
            Date.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt)
            Do
                If dt >= financialyearfrom And dt <= financialyearto Then
                    Exit Do
                ElseIf dt < financialyearfrom Then
                    txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearto)
                ElseIf dt > financialyearto Then
                    txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearfrom)
                End If
                Date.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, dt)
            Loop
        End If
    End Sub

    Private Sub txtFiltTo_Validated(sender As Object, e As System.EventArgs) Handles txtFiltTo.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Before calling, the caller must set myOpening and myOpType, because the running balance
    ''' starts from them. The result is left in Old_Opening and Old_Opntype rather than returned.
    ''' OleDb binds the ? placeholders by position, so the party code must be added before the date.
    ''' Only vouchers dated before myFromDate count; zero rows, rows with no5 other than 0, and rows
    ''' with pdc = 'Y' are skipped.
    ''' </summary>
    Public Sub GetOpening(myPartyCode As String, myFromDate As Date)
        Dim connection As New OleDbConnection : connection.ConnectionString = CompanyModule.connectionString : connection.Open()
        Dim command As New OleDbCommand : command.Connection = connection
        command.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0)and v.no5=0 and (v.pdc is null or v.pdc<>'Y') ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark"
        command.Parameters.AddWithValue("@pcode", myPartyCode) : command.Parameters.AddWithValue("@fd", myFromDate)
        Dim da As New OleDbDataAdapter(command)
        Dim ds As New DataSet : da.Fill(ds, "vouchers_table") : connection.Close()
        ' i marks the first row, which starts from the stored opening; later rows continue from
        ' the magnitude of BAL and the side in Old_Opntype.
        i = 1
        Old_Opening = myOpening : Old_Opntype = myOpType

        For Each row As DataRow In ds.Tables("vouchers_table").Rows
            If Old_Opntype = "Dr" And i = 1 Then
                ' Traced example: an opening of 100 Dr with a first row crediting 150 gives BAL
                ' -50, so the side flips to Cr. A next row crediting 20 gives Abs(-50) + 20 = 70
                ' Cr.
                BAL = Val(CStr(Old_Opening)) + Val(row("debit").ToString) - Val(row("credit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(row("credit").ToString) - Val(row("debit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            ElseIf Old_Opntype = "Dr" Then
                BAL = Math.Abs(BAL) + Val(row("debit").ToString) - Val(row("credit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            Else
                BAL = Math.Abs(BAL) + Val(row("credit").ToString) - Val(row("debit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            End If
            i += 1
        Next

        ' With no earlier vouchers, Old_Opening and Old_Opntype keep the unchanged opening amount
        ' and side.
        If ds.Tables("vouchers_table").Rows.Count > 0 Then
            Old_Opening = Math.Round(Math.Abs(BAL), Setting.Deci)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes each ledger's period debit, credit and closing balance into the matching dtLed
    ''' rows. It also records myDateUpTo and lastFiltOpe, which btnFiltOk_Click uses to skip this
    ''' work when nothing changed.
    ''' </summary>
    Public Sub Balance_Upto()
        Try
            myDateUpTo = Convert.ToDateTime(txtFiltTo.Text)
            lastFiltOpe = txtFiltOpe.Text
            txtDateFrom.Text = txtFiltFrom.Text : txtDateTo.Text = txtFiltTo.Text

            ' Every dtLed row except id '101' is cleared first, so a ledger with no row in the
            ' query result keeps zeros rather than figures from the previous run.
            For Each dr As DataRow In dtLed.Select("id<>'101'")
                dr.Item("opening") = 0 : dr.Item("debit") = 0 : dr.Item("credit") = 0 : dr.Item("balance") = 0
            Next

            Dim connection As New OleDbConnection : connection.ConnectionString = CompanyModule.connectionString : connection.Open()
            Dim command As New OleDbCommand : command.Connection = connection
            ' The LEFT JOIN keeps every ledger. Voucher sums are limited to the inclusive from..to
            ' range and never include ledger '101', whose join condition excludes it, so its sums
            ' come back null.
            command.CommandText = "select l.ordno,l.id,L.lname,l.opening,l.optype,sum(v.debit)as debit,sum(v.credit)as credit from ledgername as l LEFT join vouchers as v on (v.pcode=l.id and l.id<>'101' and v.e_date>=? and v.e_date<=? and v.no5=0 and (v.pdc is null or v.pdc<>'Y')) group by l.id,l.optype,l.ordno,L.opening,l.lname ORDER by l.lname"
            command.Parameters.AddWithValue("@df", Convert.ToDateTime(txtFiltFrom.Text))
            command.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtFiltTo.Text))
            Dim da As New OleDbDataAdapter(command) : Dim dt As New DataTable : da.Fill(dt) : connection.Close()

            For Each row As DataRow In dt.Rows
                myOpening = row("opening") : myOpType = row("optype")
                ' With the opening option "YES" the ledger's stored opening is carried in; any
                ' other text starts from 0, but the stored opening side is still used.
                If txtFiltOpe.Text = "YES" Then Old_Opening = myOpening Else Old_Opening = 0
                Old_Opntype = row("optype")
                ' The ledger id is concatenated into the DataTable.Select filter string to find
                ' its dtLed rows.
                For Each ro As DataRow In dtLed.Select("id='" & row("id") & "' ")
                    Dim BAL As Double = 0
                    ro.Item("opening") = Old_Opening
                    ro.Item("optype") = Old_Opntype

                    ' Null sums from ledgers without vouchers become "" when concatenated and then
                    ' 0 through Val.
                    ro.Item("debit") = Val(row("debit") & String.Empty) : ro.Item("credit") = Val(row("credit") & String.Empty)

                    ' Traced example: an opening of 500 Cr with debit 700 and credit 100 gives 500
                    ' + 100 - 700 = -100, so the balance is stored as 100 with type Dr.
                    If Trim(Old_Opntype) = "Cr" Then
                        BAL = Val(Old_Opening) + Val(row("credit") & String.Empty) - Val(row("debit") & String.Empty)
                        If BAL < 0 Then ro.Item("baltype") = "Dr" Else ro.Item("baltype") = "Cr"
                        BAL = Math.Abs(BAL) : ro.Item("balance") = BAL
                    Else
                        BAL = Val(Old_Opening) + Val(row("debit") & String.Empty) - Val(row("credit") & String.Empty)
                        If BAL < 0 Then ro.Item("baltype") = "Cr" Else ro.Item("baltype") = "Dr"
                        BAL = Math.Abs(BAL) : ro.Item("balance") = BAL
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
