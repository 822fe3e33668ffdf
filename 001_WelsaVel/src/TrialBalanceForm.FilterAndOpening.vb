' Handles the trial balance form's date and filter panel and recomputes ledger balances for a
' chosen period. Each date box checks its text, rewrites it as dd-MM-yyyy and shifts its year
' until it falls between financialyearfrom and financialyearto. A passed check sets dateValidated,
' which the Enter-key handlers read before moving focus on. Pressing OK on the filter panel calls
' Balance_Upto, which zeroes the working ledger table dtLed, reads each ledger's period totals
' from the database, and calls GetOpening to roll that ledger's stored opening forward through all
' earlier vouchers. The shared fields Old_Opening and Old_Opntype carry GetOpening's result back
' to Balance_Upto, so for each ledger the two must run in that order.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Management

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opening-option text that btnFiltOk_Click compares with txtFiltOpe; a difference forces the
    ''' balances to be recomputed.
    ''' </summary>
    Private lastFiltOpe As String

    ''' <summary>
    ''' Checks the period To date. While the parsed date lies outside the financial year, the year
    ''' is rewritten: a date before the start takes the end year, and a date after the end takes the
    ''' start year, each joined to the first five characters of txtDateFrom. If the rebuilt text
    ''' will not parse as dd-MM-yyyy, validation is cancelled and the loop stops.
    ''' </summary>
    Private Sub txtDateTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
        Else
            Dim myDate As Date
            System.DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate)
            While Not (myDate >= financialyearfrom And myDate <= financialyearto)
                If myDate < financialyearfrom Then
                    txtDateTo.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
                ElseIf myDate > financialyearto Then
                    txtDateTo.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
                End If
                If Not System.DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit While
                End If
            End While
        End If
    End Sub
    ''' <summary>
    ''' Records a passed validation; the Enter-key handlers read this flag to decide whether focus
    ''' may advance.
    ''' </summary>
    Private Sub txtDateTo_Validated(
    sender As Object,
    e As System.EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' Brings the panel named by tp (select, print or filt) to the front. panelShadow is sized to
    ''' that panel and offset 15 pixels right and down to draw a drop shadow; any other value of tp
    ''' changes nothing.
    ''' </summary>
    Private Sub Shadow(tp As String)
        If tp = "select" Then
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelShadow.Visible = True
            panelSelectPeriod.Visible = True
            panelSelectPeriod.BringToFront()
        ElseIf tp = "print" Then
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            panelShadow.Visible = True
            panelPrintControl.Visible = True
            panelPrintControl.BringToFront()
        ElseIf tp = "filt" Then
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelShadow.Visible = True
            panelFilter.Visible = True
            panelFilter.BringToFront()
        End If
    End Sub
    Private Sub btnFiltOk_Click(sender As Object, e As System.EventArgs) Handles btnFiltOk.Click
        Try
            ' VB's Or evaluates both sides, so both filter dates are always converted. Text that
            ' cannot be converted throws and ends up in the message box below. The recalculation
            ' runs only when the Upto date or the opening option differs from the last run or the
            ' From date is not the start of the financial year.
            If myDateUpTo <> Convert.ToDateTime(txtFiltTo.Text) Or Convert.ToDateTime(txtFiltFrom.Text) <> financialyearfrom Or txtFiltOpe.Text <> lastFiltOpe Then
                ' trialUptoDate drives the header labels, and the period boxes receive both filter
                ' dates in dd-MM-yyyy form.
                trialUptoDate = Convert.ToDateTime(txtFiltTo.Text)
                lblCompPhone.Text = "From : " & Format(Convert.ToDateTime(txtFiltFrom.Text), "dd-MMM-yyyy") & "   To : " & Format(trialUptoDate, "dd-MMM-yyyy")
                lblUpto.Text = Format(trialUptoDate, "dd-MMM-yyyy")
                txtDateFrom.Text = Format(Convert.ToDateTime(txtFiltFrom.Text), "dd-MM-yyyy")
                txtDateTo.Text = Format(trialUptoDate, "dd-MM-yyyy")
                ' Ledger balances are rebuilt first. Balance_Upto also stores the filter To date
                ' in myDateUpTo, so an unchanged To date skips this block on the next OK.
                Balance_Upto()
                Call Balance_Upto_Groups()
            End If
            ' The grid is refilled and its detail redrawn on every OK, even when the balances were
            ' not recomputed; the panel is then closed through the Cancel handler.
            FillDgv()
            TrialBalance_WithDetail(ALTkey, DGV_Trial)
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the filter panel and its shadow and gives control back to the search panel and the
    ''' trial grid.
    ''' </summary>
    Private Sub btnFiltCancel_Click(sender As Object, e As System.EventArgs) Handles btnFiltCancel.Click
        panelFilter.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV_Trial.Enabled = True
        DGV_Trial.Focus()
    End Sub
    ''' <summary>
    ''' Highlights the focused filter date box; while DGV_Trial is disabled it also sends Home so
    ''' the caret starts at the first character.
    ''' </summary>
    Private Sub txtFiltDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiltFrom.Enter, txtFiltTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
        If DGV_Trial.Enabled = False Then System.Windows.Forms.SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' Restores the normal colours of the period and filter date boxes when they lose focus.
    ''' </summary>
    Private Sub txtFiltDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave, txtDateFrom.Leave, txtFiltFrom.Leave, txtFiltTo.Leave
        sender.BackColor = Color.OldLace
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape closes the panel, and Up moves to the previous control with Shift+Tab. Enter moves on
    ''' to txtFiltTo only when dateValidated was set by a passed validation, and clears the flag for
    ''' the next field; otherwise focus returns to txtFiltFrom.
    ''' </summary>
    Private Sub txtFiltFrom_KeyDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltTo.Focus()
            If dateValidated Then
                txtFiltTo.Focus()
                dateValidated = False
            Else
                txtFiltFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Uses the same keys as the From box; Enter advances to txtFiltOpe when dateValidated is set,
    ''' and here the flag is left as it is.
    ''' </summary>
    Private Sub txtFiltTo_KeyDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltOpe.Focus()
            If dateValidated Then
                txtFiltOpe.Focus()
            Else
                txtFiltTo.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtFiltOpe_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiltOpe.Enter, txtFiltBal.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtFiltOpe_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiltOpe.Leave, txtFiltBal.Leave
        sender.BackColor = Color.OldLace
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Enter moves from the opening option to the balance option; Escape and Up behave as in the
    ''' date boxes.
    ''' </summary>
    Private Sub txtFiltOpe_KeyDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltOpe.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            txtFiltBal.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Each typed character goes to ChangeTextForAll as its character code, with YES,NO as the list
    ''' of choices for this box.
    ''' </summary>
    Private Sub txtFiltOpe_KeyPress(
ByVal sender As Object,
ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltOpe.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltOpe, "YES,NO")
    End Sub
    Private Sub txtFiltBal_KeyDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltBal.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnFiltCancel_Click(btnFiltCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            btnFiltOk.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Passes keys to ChangeTextForAll with the same YES,NO choice list as the opening option.
    ''' </summary>
    Private Sub txtFiltBal_KeyPress(
ByVal sender As Object,
ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltBal.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltBal, "YES,NO")
    End Sub
    ''' <summary>
    ''' Highlights the focused filter button; the Leave handler below returns it to blue text on
    ''' white.
    ''' </summary>
    Private Sub btnfilt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltOk.Enter, btnFiltCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnFilt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltOk.Leave, btnFiltCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on either button hides the filter panel and its shadow, then enables DGV and gives it
    ''' focus.
    ''' </summary>
    Private Sub btnFilt_KeyDown(ByVal sender As Object,
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnFiltOk.KeyDown, btnFiltCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelFilter.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A picked date is written to the To box in dd-MM-yyyy form, and focus jumps to the opening
    ''' option.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged
        txtFiltTo.Text = Format(DateTimePicker3.Value, "dd-MM-yyyy")
        txtFiltOpe.Focus()
    End Sub
    ''' <summary>
    ''' A picked date is written to the From box in dd-MM-yyyy form, and focus moves to the To box.
    ''' </summary>
    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker4.ValueChanged
        txtFiltFrom.Text = Format(DateTimePicker4.Value, "dd-MM-yyyy")
        txtFiltTo.Focus()
    End Sub
    ''' <summary>
    ''' Text of three characters or fewer after trimming, including empty text, is accepted without
    ''' any check. Otherwise a date that IsDate accepts is rewritten as dd-MM-yyyy through CDate,
    ''' then moved into the financial year the same way as txtDateTo.
    ''' </summary>
    Private Sub txtFiltFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFiltFrom.Validating
        Dim myDate As Date
        If Trim(txtFiltFrom.Text).Length > 3 Then
            If Not IsDate(txtFiltFrom.Text) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                txtFiltFrom.Focus()
                Exit Sub
            Else
                txtFiltFrom.Text = Format(CDate(txtFiltFrom.Text), "dd-MM-yyyy")
                System.DateTime.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate)
                ' Example: with a financial year from 01-04 of one year to 31-03 of the next,
                ' 15-02 of the first year is before financialyearfrom. Its first five characters,
                ' 15-02, are joined to the end year, which parses inside the range and ends the
                ' loop.
                While Not (myDate >= financialyearfrom And myDate <= financialyearto)
                    If myDate < financialyearfrom Then
                        txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearto)
                    ElseIf myDate > financialyearto Then
                        txtFiltFrom.Text = Mid(txtFiltFrom.Text, 1, 5) & Year(financialyearfrom)
                    End If
                    If Not System.DateTime.TryParseExact(txtFiltFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) Then
                        MsgBox("PLEASE FEED A VALID DATE")
                        e.Cancel = True
                        Exit While
                    End If
                End While

            End If
        End If
    End Sub
    Private Sub txtFiltFrom_Validated(sender As Object, e As System.EventArgs) Handles txtFiltFrom.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' Parses the To date with DateCulture, rewrites it as dd-MM-yyyy and shifts its year into the
    ''' financial year in the same way as txtFiltFrom.
    ''' </summary>
    Private Sub txtFiltTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFiltTo.Validating
        If Not IsDate(Convert.ToDateTime(txtFiltTo.Text, DateCulture)) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtFiltTo.Focus()
        Else
            txtFiltTo.Text = Format(Convert.ToDateTime(txtFiltTo.Text, DateCulture), "dd-MM-yyyy")
            Dim myDate As Date
            System.DateTime.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate)
            While Not (myDate >= financialyearfrom And myDate <= financialyearto)
                If myDate < financialyearfrom Then
                    txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearto)
                ElseIf myDate > financialyearto Then
                    txtFiltTo.Text = Mid(txtFiltTo.Text, 1, 5) & Year(financialyearfrom)
                End If
                If Not System.DateTime.TryParseExact(txtFiltTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    e.Cancel = True
                    Exit While
                End If
            End While

        End If
    End Sub
    Private Sub txtFiltTo_Validated(sender As Object, e As System.EventArgs) Handles txtFiltTo.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' Rolls one ledger's opening balance forward through every voucher dated before myFromDate and
    ''' leaves the result in Old_Opening and Old_Opntype. Before calling, the caller must set
    ''' myOpening and myOpType to the ledger's stored opening amount and Dr/Cr type.
    ''' </summary>
    Public Sub GetOpening(ByVal myPartyCode As String, ByVal myFromDate As Date)

        Dim connection As New OleDbConnection
        Dim command As OleDbCommand
        connection.ConnectionString = connectionString
        connection.Open()
        command = New OleDbCommand
        command.Connection = connection


        ' Counts only vouchers with a nonzero debit or credit, no5 equal to 0 and pdc not Y,
        ' ordered by date and then by remark. The ? placeholders are positional, so the party code
        ' must be added before the date.
        command.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) and v.no5=0 and (v.pdc is null or v.pdc<>'Y') ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark"

        command.Parameters.AddWithValue("@pcode", myPartyCode)
        command.Parameters.AddWithValue("@fd", myFromDate)
        Dim adapter As New OleDbDataAdapter(command)

        Dim ds = New DataSet()
        adapter.Fill(ds, "vouchers_table")
        connection.Close()

        ' i marks the first row, which starts from the stored opening; later rows start from the
        ' running BAL.
        i = 1
        Old_Opening = myOpening
        Old_Opntype = myOpType
        For Each dr As DataRow In ds.Tables("vouchers_table").Rows
            ' The balance is kept as a positive amount plus a side. The column on the current side
            ' adds, the other subtracts, and a negative result flips the side. Example: 500 Dr
            ' with a credit of 800 gives 500 + 0 - 800 = -300, so the type becomes Cr; a following
            ' debit of 100 then gives 300 + 0 - 100 = 200 Cr.
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else

                If Old_Opntype = "Dr" Then
                    BAL = Math.Abs(BAL) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else
                    BAL = Math.Abs(BAL) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If
            i += 1
        Next

        ' With no earlier vouchers, Old_Opening stays the stored opening copied at the start.
        ' Otherwise it becomes the absolute running balance rounded to Setting.Deci decimal
        ' places.
        If ds.Tables("vouchers_table").Rows.Count > 0 Then Old_Opening = Math.Round(Math.Abs(BAL), Setting.Deci)
    End Sub
    ''' <summary>
    ''' Recomputes dtLed for the filter period: each ledger's opening as of the From date, its debit
    ''' and credit totals inside the period, and its closing balance and side. Any exception is
    ''' caught and ignored without a message.
    ''' </summary>
    Public Sub Balance_Upto()
        Try


            ''''''''''''''''''''UPDATED BALANCE SHEET 
            '''VOUCHERS OF FROM DATE TO UPTO DATE
            '''THEN ADD LEDGERNAME BALANCE AND DAY BALANCE 
            ''''''''''''''''''''UPDATED BALANCE SHEET
            myDateUpTo = Convert.ToDateTime(txtFiltTo.Text)
            ' Copying the filter dates into the period boxes matters because the GetOpening call
            ' below reads its cut-off date from txtDateFrom.
            txtDateFrom.Text = txtFiltFrom.Text
            txtDateTo.Text = txtFiltTo.Text
            ' All rows except id 101 are zeroed first, so no figures from an earlier run remain on
            ' rows the loop below does not reach.
            Dim myRow() As DataRow = dtLed.Select("id<>'101'")
            For Each dr As DataRow In myRow
                dr("opening") = 0 : dr("debit") = 0 : dr("credit") = 0 : dr("balance") = 0
            Next


            Dim connection As New OleDbConnection
            Dim command As OleDbCommand
            connection.ConnectionString = connectionString
            connection.Open()
            command = New OleDbCommand
            command.Connection = connection
            ' The LEFT JOIN keeps every ledger, even one with no vouchers in the period, and its
            ' sums then come back as DBNull. Id 101 is excluded only inside the join condition, so
            ' that ledger still appears, with empty sums.
            command.CommandText = "select l.ordno,l.id,L.lname,l.opening,l.optype,sum(v.debit)as debit,sum(v.credit)as credit from ledgername as l LEFT join vouchers as v on (v.pcode=l.id and l.id<>'101' and v.e_date>=? and v.e_date<=? and v.no5=0 and (v.pdc is null or v.pdc<>'Y')) group by l.id,l.optype,l.ordno,L.opening,l.lname ORDER by l.lname"
            ' Parameters are positional, so the From date must be added before the To date.
            command.Parameters.AddWithValue("@df", Convert.ToDateTime(txtFiltFrom.Text))
            command.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtFiltTo.Text))
            Dim adapter As New OleDbDataAdapter(command)
            Dim dt As New DataTable
            adapter.Fill(dt)
            connection.Close()
            For Each dr As DataRow In dt.Rows ' each ledger
                myOpening = dr("opening")
                myOpType = dr("optype")
                ' Old_Opening is reset here, but GetOpening replaces it with myOpening before
                ' using it.
                Old_Opening = 0 ' (given)   last opening_balance
                Old_Opntype = dr("optype") ' (given)   last balance_type
                Call GetOpening(dr("id"), Convert.ToDateTime(txtDateFrom.Text))
                ' The ledger id is placed into the filter text, so the filter matches the dtLed
                ' rows with that exact id.
                Dim myRow1() As DataRow = dtLed.Select("id='" & dr("id") & "' ")
                For Each dr1 As DataRow In myRow1

                    Dim Old_Closing As Double = 0 '(closing balance) 
                    dr1("opening") = Old_Opening 'openingAmount
                    dr1("optype") = Old_Opntype ' typeDrCr
                    ' Appending an empty string turns a DBNull sum into text that Val reads as 0.
                    dr1("debit") = Val(dr("debit") & String.Empty)   'debit
                    dr1("credit") = Val(dr("credit") & String.Empty)   'credit
                    ' The closing is the opening plus the amount on the opening's side minus the
                    ' other side, stored as a positive amount with baltype set by the sign.
                    ' Example: 300 Cr with debit 100 and credit 50 gives 300 + 50 - 100 = 250 Cr;
                    ' with a debit of 400 it gives -50, stored as 50 Dr.
                    If Trim(Old_Opntype) = "Cr" Then ' if    Cr
                        Old_Closing = Val(Old_Opening) + Val(dr("credit") & String.Empty) - Val(dr("debit") & String.Empty)    ' opening balance +credit-debit
                        If Old_Closing < 0 Then
                            dr1("baltype") = "Dr" 'balanceType
                        Else
                            dr1("baltype") = "Cr" 'balanceType
                        End If
                        Old_Closing = Math.Abs(Old_Closing)
                        dr1("balance") = Old_Closing 'balanceAmount
                    Else ' Dr
                        Old_Closing = Val(Old_Opening) + Val(dr("debit") & String.Empty) - Val(dr("credit") & String.Empty)    ' opening balance +debit-credit
                        If Old_Closing < 0 Then
                            dr1("baltype") = "Cr" 'balanceType
                        Else
                            dr1("baltype") = "Dr" 'balanceType
                        End If
                        Old_Closing = Math.Abs(Old_Closing)
                        dr1("balance") = Old_Closing 'balanceAmount
                    End If
                Next
            Next



        Catch ex As Exception
        End Try
    End Sub
End Class
