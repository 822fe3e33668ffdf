''' <summary>
''' Collects a date range, interest rate, credit days and TDS settings for one ledger, then builds,
''' loads and shows a single-ledger display form with those values. The caller fills the public
''' fields before OK, and they pass through unchanged. The form opens as an MDI child and defaults
''' its range from the financial-year start to the later last-transaction date. On leaving, it
''' closes its own slot in newInterestForm and the matching shadow form and decrements both
''' counters, so it must be the most recently opened of each.
''' </summary>
Public Class InterestForm

    Public meLoadFrom As String
    Public myWork As String
    Public myLedgerLoadAs As String
    ''' <summary>
    ''' ExitMe compares this form's Name with ledgerform and AllLedgerFormNew to choose which window
    ''' to re-enable, so it must be set before ExitMe runs. OK passes it on as meCallTo.
    ''' </summary>
    Public meCallFrom As Form
    Public meFocusTo
    Public date_month As String
    Public myLedgerId As String
    Public myLedgerName As String
    Public myLedgerCity As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' With view period "CMO", both boxes are locked to the calendar month of the last accounts
    ''' transaction. For example, a last transaction on 15-02-2024 gives 01-02-2024 to 29-02-2024.
    ''' </summary>
    Public Sub Check_Dates()
        If UserPower.LedgerViewPeriod = "CMO" Then
            Dim CDt As Date = myLastTransactionDateAccounts
            txtDateFrom.Text = Format(DateSerial(Year(CDt), Month(CDt), 1), "dd-MM-yyyy")
            ' Day 0 of the next month is the last day of this month. For December, month 13 rolls
            ' into the next January, so the result is 31-12.
            txtDateTo.Text = Format(DateSerial(Year(CDt), Month(CDt) + 1, 0), "dd-MM-yyyy")
            txtDateFrom.Enabled = False
            txtDateTo.Enabled = False
        Else
            txtDateFrom.Focus()
        End If

    End Sub


    Private Sub DailyDayMonthBillWiseReportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        unloadframe()

        Me.Width = 580
        Me.Height = 360
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        ' The end date is whichever last-transaction date is later; on a tie both branches give
        ' the same range.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateAccounts Then
            txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        End If
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        ' Bad text keeps focus in the box, while a valid date outside the year is remapped. The
        ' colour reset below runs in every case.
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' Keeps the day and month and swaps in the other financial-year year. A date before the
            ' year start takes the end year, one after the year end takes the start year. A date
            ' still outside (two or more years out) is refused.
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        ' sender is late bound, and this restores the idle colours set on Enter.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy

    End Sub

    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If

        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy

    End Sub

    Private Sub txtReportDates_Enter(sender As Object, e As EventArgs) Handles txtDateTo.Enter, txtDateFrom.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' HOME puts the caret at the start of the text.
        SendKeys.Send("{HOME}")
    End Sub

    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles TxtInterest.Enter, TxtTDS.Enter, TxtCreditDaysFromBill.Enter, TxtTDSInclusive.Enter, TxtCreditDays.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles TxtInterest.Leave, TxtTDS.Leave, TxtCreditDaysFromBill.Leave, TxtTDSInclusive.Leave, TxtCreditDays.Leave
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub


    Private Sub TxtTDSInclusive_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtInterest.KeyDown, txtDateTo.KeyDown, _
       txtDateFrom.KeyDown, TxtTDS.KeyDown, TxtCreditDaysFromBill.KeyDown, TxtCreditDays.KeyDown, TxtTDSInclusive.KeyDown

        ' Enter and Up act as Tab and Shift+Tab, Escape acts like Cancel, and PageDown submits
        ' like OK.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ExitMe()
        ElseIf e.KeyCode = Keys.PageDown Then
            BtnOk_Click(BtnOk, New EventArgs())
        End If
    End Sub

    Private Sub TxtCreditDaysFromBill_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCreditDaysFromBill.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtCreditDaysFromBill, "YES,NO")
    End Sub

    Private Sub TxtTDSInclusive_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTDSInclusive.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtTDSInclusive, "YES,NO")
    End Sub

    Public Sub ExitMe()
        ' The caller instance is found by lindex or alIndex, and its grid gets focus. A caller of
        ' any other form is left as it is.
        If meCallFrom.Name = ledgerform.Name Then
            newLedgerForm(lindex).Enabled = True
            newLedgerForm(lindex).DGV.Focus()
        ElseIf meCallFrom.Name = AllLedgerFormNew.Name Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        End If

        ' Closing is by index rather than Me, which relies on this form sitting at intIndex.
        newInterestForm(intIndex).Close()
        intIndex = intIndex - 1
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
    End Sub
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' These flags let the Catch undo only what happened: a built but unshown form is disposed,
        ' and the slot count is restored.
        Dim built As Boolean = False
        Dim shown As Boolean = False
        Try

            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform()
            built = True

            ' Convert.ToDateTime throws on unreadable text, and that error ends up in the Catch.
            newSingleLedgerDisplayForm(slIndex).myInterestDateFrom = Convert.ToDateTime(txtDateFrom.Text)
            newSingleLedgerDisplayForm(slIndex).myInterestDateTo = Convert.ToDateTime(txtDateTo.Text)
            ' Val reads only the leading number, so "12.5%" gives 12.5 and empty text gives 0.
            newSingleLedgerDisplayForm(slIndex).myInterestRate = Val(TxtInterest.Text)
            newSingleLedgerDisplayForm(slIndex).myInterestCreditDaysFromBill = TxtCreditDaysFromBill.Text
            newSingleLedgerDisplayForm(slIndex).myInterestCreditDays = Val(TxtCreditDays.Text)
            newSingleLedgerDisplayForm(slIndex).myInterestTDSrate = Val(TxtTDS.Text)
            newSingleLedgerDisplayForm(slIndex).myInterestTDSinclusive = TxtTDSInclusive.Text

            newSingleLedgerDisplayForm(slIndex).meLoadAs = myLedgerLoadAs

            newSingleLedgerDisplayForm(slIndex).meCallTo = meCallFrom
            newSingleLedgerDisplayForm(slIndex).meFocusTo = meFocusTo
            newSingleLedgerDisplayForm(slIndex).meDate_Month = date_month

            newSingleLedgerDisplayForm(slIndex).myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            newSingleLedgerDisplayForm(slIndex).myToDate = Convert.ToDateTime(txtDateTo.Text)
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = myLedgerId
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = ""

            ' Vouchers load before Show, so the grid is filled when the form appears.
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger_Interest()
            ' Disabling stops edits here while the display form opens. The Catch re-enables it if
            ' showing never happened.
            Me.Enabled = False
            newSingleLedgerDisplayForm(slIndex).Show()
            shown = True
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()

            ' The display form now holds meCallTo, so the caller is not re-enabled here, unlike in
            ' ExitMe.
            newInterestForm(intIndex).Close()
            intIndex = intIndex - 1
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        Catch ex As Exception
            ' After a successful Show, the display form and slIndex are kept, and only the message
            ' is shown.
            If Not shown Then
                If built Then
                    newSingleLedgerDisplayForm(slIndex).Dispose()
                    newSingleLedgerDisplayForm(slIndex) = Nothing
                End If
                slIndex = slIndex - 1
                Me.Enabled = True
            End If
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Cancel behaves exactly like Escape.
        ExitMe()
    End Sub

End Class
