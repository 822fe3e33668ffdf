' Handles keys and clicks on the loan list grid, its type-to-search box and the filter panel, and
' deletes loans or foreclosures from the database. Keys pressed in DGV lead to other forms, to
' search, or to deletion. A search string typed into the grid builds a LIKE filter over myDt, and
' the grid is rebound to the resulting DataView. The meLoadAs mode decides which keys act: in
' "foreclosure" and "penalty" modes, editing and the F7 file toggle are off. Deletion first sends
' the voucher details to VerifyFromAndroidApp and goes ahead only when otpValidation is true and
' the user confirms.
Imports System.Data.OleDb
Imports System.IO.Directory
Imports System.Math
Imports MimeKit.Encodings
Imports WelsaVel.WhatsAppApi.Helper

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each key goes to JetLoad_KeyDown first, then to this form's own handling. The key code is
    ''' narrowed to Short to match that call.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim k As Short = e.KeyCode
        JetLoad_KeyDown(k, sender, Me)
        Select Case k
            Case Keys.Escape
                Me.Close()
                Call loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            ' Enter opens the selected loan in LoanCreateForm in "edit" mode. Its voucher, ledger
            ' id, name and ordno must be set before Show and LoadLoanDetails, because the load
            ' reads them. This form stays disabled until it is enabled again.
            Case Keys.Enter
                If DGV.CurrentRow Is Nothing Then Exit Select
                If meLoadAs <> "foreclosure" And meLoadAs <> "penalty" Then
                    Me.Enabled = False
                    LoanCreateForm.myVoucher = DGV("voucher", DGV.CurrentRow.Index).Value
                    LoanCreateForm.meLoadAs = "edit"
                    LoanCreateForm.meLoadFrom = "mainform"
                    LoanCreateForm.myLedgerCode = DGV("id", DGV.CurrentRow.Index).Value
                    LoanCreateForm.myLedgerName = DGV("lname", DGV.CurrentRow.Index).Value
                    LoanCreateForm.myLedgerOrdno = DGV("ordno", DGV.CurrentRow.Index).Value
                    LoanCreateForm.Show()
                    LoanCreateForm.LoadLoanDetails()
                    LoanCreateForm.txtLoanAmount.Focus()
                End If
            ' F6 opens a new OutStandingForm for the selected party. OutIndex is bumped first so
            ' each press fills its own slot in newOutStandingForm. The party code is wrapped in
            ' single quotes to form a quoted list of one.
            Case Keys.F6
                '------ SHOW OUTSTANDING ------------------------------------
                If DGV.CurrentRow Is Nothing Then Exit Select
                Me.Enabled = False
                OutIndex = OutIndex + 1
                newOutStandingForm(OutIndex) = New OutStandingForm
                MyLedgerId = DGV("id", DGV.CurrentRow.Index).Value
                newOutStandingForm(OutIndex).myPartyCodeList = "'" & DGV("id", DGV.CurrentRow.Index).Value & "'"
                newOutStandingForm(OutIndex).meLoadAs = "single"
                newOutStandingForm(OutIndex).meLoadFrom = Me
                newOutStandingForm(OutIndex).meFocusTo = DGV
                newOutStandingForm(OutIndex).Show()
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).DGV.Focus()

            ' F7 cycles myFiles through closed, all, pend and back to closed, then reloads the
            ' list. The status bar names the next state, so after a switch from "all" to "pend" it
            ' offers "Closed Files".
            Case Keys.F7
                If meLoadAs <> "foreclosure" And meLoadAs <> "penalty" Then
                    If myFiles = "closed" Then
                        myFiles = "all"
                        MainMdi.ssCommand.Text = "F6=Dues Emi,  F7=Running Files"
                    ElseIf myFiles = "all" Then
                        myFiles = "pend"
                        MainMdi.ssCommand.Text = "F6=Dues Emi,  F7=Closed Files"
                    ElseIf myFiles = "pend" Then
                        myFiles = "closed"
                        MainMdi.ssCommand.Text = "F6=Dues Emi,  F7=All Files"
                    End If
                    load_transactionList()
                End If
            ' In foreclosure mode, Delete removes the foreclosure entry shown in the row. In any
            ' mode other than "penalty" or "ceased", it removes the whole loan.
            Case Keys.Delete
                If meLoadAs = "foreclosure" Then
                    Dim mycontact As String = String.Empty
                    ' The contact is the customer's mobile if it is non-empty. Otherwise the
                    ' company mobile is used, with its "Mobile :" prefix stripped, but only when
                    ' the customer mobile is Nothing. A customer mobile that is an empty string
                    ' leaves mycontact empty.
                    If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                        mycontact = CuInfo.phone.Mobile
                    ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(CompanyModule.compMobile, "Mobile :", "").Trim.Length > 0 Then
                        mycontact = Replace(compMobile, "Mobile :", "").Trim
                    End If
                    ' The eKyc payload describes the voucher being deleted: its date, number,
                    ' party, city and amount due, plus branch, user, machine and financial year.
                    ' The year is written as from-year "-" to-year, so April 2023 to March 2024
                    ' gives "2023-2024". Appending String.Empty to the city turns a DBNull cell
                    ' into a string.
                    Dim sendArg = New With {.eKyc = New With {.mobileno = mycontact, .mcode = "Yes", .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .computername = My.Computer.Name, .username = currentuserNAME, .task = "delete", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto), .vouchertype = "Fore Closure Delete", .voucherdate = DGV("edate", DGV.CurrentRow.Index).Value, .vouchernumber = DGV("vcn", DGV.CurrentRow.Index).Value, .voucherparty = DGV("lname", DGV.CurrentRow.Index).Value, .voucherpartycity = DGV("city", DGV.CurrentRow.Index).Value & String.Empty, .voucheramount = DGV("amountdue", DGV.CurrentRow.Index).Value}}
                    VerifyFromAndroidApp(sendArg)
                    ' Deletion goes ahead only if otpValidation is true after the verification
                    ' call and the user answers Yes. The grid is disabled while the rows are
                    ' removed and the list is reloaded.
                    If otpValidation Then
                        reply = MsgBox("Delete this ForeClosure Entry", MsgBoxStyle.YesNo)
                        If reply = vbYes Then
                            DGV.Enabled = False
                            DeleteLoan_ForeClosure(DGV("fcvoucher", DGV.CurrentRow.Index).Value, DGV("voucher", DGV.CurrentRow.Index).Value)
                            Call load_transactionList()
                            DGV.Enabled = True
                        End If
                    End If
                ElseIf meLoadAs <> "penalty" And meLoadAs <> "ceased" Then
                    Dim mycontact As String = String.Empty
                    If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                        mycontact = CuInfo.phone.Mobile
                    ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                        mycontact = Replace(compMobile, "Mobile :", "").Trim
                    End If
                    ' This payload matches the foreclosure one, except that the voucher type is
                    ' "Loan Delete" and the amount comes from the loanamount column.
                    Dim sendArg = New With {.eKyc = New With {.mobileno = mycontact, .mcode = "Yes", .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .computername = My.Computer.Name, .username = currentuserNAME, .task = "delete", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto), .vouchertype = "Loan Delete", .voucherdate = DGV("edate", DGV.CurrentRow.Index).Value, .vouchernumber = DGV("vcn", DGV.CurrentRow.Index).Value, .voucherparty = DGV("lname", DGV.CurrentRow.Index).Value, .voucherpartycity = DGV("city", DGV.CurrentRow.Index).Value & String.Empty, .voucheramount = DGV("loanamount", DGV.CurrentRow.Index).Value}}
                    VerifyFromAndroidApp(sendArg)
                    If otpValidation Then
                        reply = MsgBox("Delete this Entry", MsgBoxStyle.YesNo)
                        If reply = vbYes Then
                            DGV.Enabled = False
                            DeleteLoan(DGV("voucher", DGV.CurrentRow.Index).Value)
                            Call load_transactionList()
                            DGV.Enabled = True
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Typing in the grid builds an uppercase search string in lblSearch and filters myDt on it.
    ''' Each key goes to JetLoad_KeyPress first. The listed codes, Enter, Escape and 6 leave the
    ''' search untouched.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim myKeyAsc As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(myKeyAsc, sender, Me)
        Select Case myKeyAsc
            Case 15, 16, 43, 42, 47, 19, 1, 22, 5, 4, 12, 20, 2, 18, 45, 3, 21 : Exit Sub
        End Select
        If myKeyAsc = Keys.Enter Then Exit Sub
        If myKeyAsc = Keys.Escape Then Exit Sub
        Select Case myKeyAsc
            Case 6 : Exit Sub
        End Select
        Dim mylen As Integer
        ' Code 8 removes the last character from the search text. Any other accepted character is
        ' added to the end in uppercase.
        If myKeyAsc = 8 Then
            mylen = Len(lblSearch.Text)
            If mylen > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, mylen - 1)
        Else
            ' % ' and [ stay out: the LIKE filter below, which does not double quotes, reads them as pattern or quote characters.
            If myKeyAsc = Keys.Escape Or myKeyAsc = Keys.Enter Or myKeyAsc = Keys.Menu Or myKeyAsc = 37 Or myKeyAsc = 39 Or myKeyAsc = 91 Then
            Else
                lblSearch.Text = UCase(lblSearch.Text & Chr(myKeyAsc))
            End If
        End If
        Dim mySearchText = String.Empty
        ' The match is a substring match on the searchtext column, in any position. Typing "RA"
        ' keeps every row whose searchtext contains "RA".
        mySearchText = " (searchtext like '%" & UCase(lblSearch.Text) & "%') "
        ' The view keeps the current sort order (orderBy) and shows only current rows, so deleted
        ' rows stay hidden.
        Dim dv As New DataView(myDt, mySearchText, orderBy, DataViewRowState.CurrentRows)
        If dv.Count > 0 Then
            DGV.DataSource = dv

            Call Align_DGV_column()
            Label4.Text = "] " & DGV.Rows.Count
            ' Interest and loan are set to zero here, so the footer always shows 0 for both after
            ' a search.
            Dim interest As Double = 0 : Dim loan As Double = 0
            Label4.Text = Label4.Text & " Int.: " & Format(interest, currencyFormat) & "    Loan: " & Format(loan, currencyFormat)
        Else
            MessageForm.meLoadFrom = Me
            MessageForm.meFocusTo = DGV
            MessageForm.msg1 = "Sorry !"
            MessageForm.msg2 = Trim(lblSearch.Text)
            MessageForm.msg3 = "Not found"
            MessageForm.Show()
            mylen = Len(lblSearch.Text)
            If mylen > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, mylen - 1)
        End If
    End Sub
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' A click flips the "check" cell of the current row. The totals method counts checked rows.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.Rows.Count > 0 Then
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the grid by the current lblSearch text, sorted by vcnname. Unlike the keypress
    ''' search, it binds the view even when nothing matches. It clears lblSearch afterwards, so the
    ''' next typed search starts from empty.
    ''' </summary>
    Public Sub Direct_Search()
        Dim mySearchText = String.Empty
        mySearchText = " (searchtext like '%" & UCase(lblSearch.Text) & "%') "
        Dim dv As New DataView(myDt, mySearchText, vcnname, DataViewRowState.CurrentRows)
        DGV.DataSource = dv

        Call Align_DGV_column()
        Label4.Text = "] " & DGV.Rows.Count
        If DGV.Rows.Count > 0 Then
            Dim cashTotal As Double = 0 : Dim creditTotal As Double = 0
            ' Compute uses the same filter as the view, so the sums cover exactly the shown rows.
            ' Compute returns DBNull when no row matches, and that becomes 0.
            cashTotal = IIf(IsDBNull(myDt.Compute("sum(cash)", mySearchText)) = False, myDt.Compute("sum(cash)", mySearchText), 0)
            creditTotal = IIf(IsDBNull(myDt.Compute("sum(final)", mySearchText)) = False, myDt.Compute("sum(final)", mySearchText), 0)
            Label4.Text = Label4.Text & " Cash: " & Format(cashTotal, currencyFormat) & "    Credit: " & Format(creditTotal, currencyFormat)
        End If
        lblSearch.Text = ""
    End Sub
    ''' <summary>
    ''' Sums the checked rows whose canc flag is not "Y". Val turns empty or non-numeric cells into
    ''' 0. With two such rows, cash 100 and 0 and final 0 and 250, the footer reads "Sel.:2
    ''' Tot.Cash:100 Tot.Credit:250 Total: 350". With no checked rows, only the row count is shown.
    ''' </summary>
    Private Sub totals()
        ' Label4 is stretched so it ends where pbReport begins.
        Label4.Width = pbReport.Left - Label4.Left
        Dim cashTotal As Double = 0 : Dim creditTotal As Double = 0 : Dim counttotal As Double = 0
        For Each mydgv As DataGridViewRow In DGV.Rows
            With mydgv
                If .Cells("check").Value = True And .Cells("canc").Value <> "Y" Then
                    counttotal = counttotal + 1
                    cashTotal = cashTotal + Val(.Cells("cash").Value)
                    creditTotal = creditTotal + Val(.Cells("final").Value)
                End If
            End With
        Next
        Label4.Text = "]" & DGV.Rows.Count
        If counttotal > 0 Then Label4.Text = Label4.Text & " Sel.:" & counttotal & "   Tot.Cash:" & cashTotal & "   Tot.Credit:" & creditTotal & "   Total: " & cashTotal + creditTotal
    End Sub

    ''' <summary>
    ''' Deletes every row with this voucher from mloan, dloan, vouchers, pend and pendings, in that
    ''' order, over one connection. Each statement runs on its own. If a later delete fails, the
    ''' rows already removed stay deleted and the connection is left open.
    ''' </summary>
    Public Sub DeleteLoan(ByVal myVoucher As Double)
        Dim con As New Data.OleDb.OleDbConnection
        Dim sqlstring As String = String.Empty
        con.ConnectionString = connectionString
        Dim comm1 As New OleDbCommand()
        Dim comm As OleDbCommand
        comm = New OleDbCommand
        comm.Connection = con
        sqlstring = "delete from mloan where voucher=?"
        comm.CommandText = sqlstring
        ' OleDb fills ? placeholders by position, so only the order in which parameters are added
        ' matters, not their names.
        comm.Parameters.AddWithValue("@voucher", myVoucher)
        con.Open()
        comm.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from dloan where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myVoucher)
        comm1.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from vouchers where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myVoucher)
        comm1.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from pend where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myVoucher)
        comm1.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from pendings where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myVoucher)
        comm1.ExecuteNonQuery()
        con.Close()
    End Sub
    ''' <summary>
    ''' Removes the floan row that matches both the loan voucher and the foreclosure voucher. It
    ''' then clears vouchers, pend and pendings for the foreclosure voucher only, so the loan's own
    ''' records in those tables stay.
    ''' </summary>
    Public Sub DeleteLoan_ForeClosure(ByVal myFcVoucher As Double, ByVal myVoucher As Double)
        Dim con As New Data.OleDb.OleDbConnection
        Dim sqlstring As String = String.Empty
        con.ConnectionString = connectionString
        Dim comm1 As New OleDbCommand()
        Dim comm As OleDbCommand
        comm = New OleDbCommand
        comm.Connection = con
        sqlstring = "delete from floan where voucher=? and fcvoucher=?"
        comm.CommandText = sqlstring
        ' The parameters are added in the same order as the placeholders: voucher first, then
        ' fcvoucher. Swapping these two lines would match the wrong columns.
        comm.Parameters.AddWithValue("@voucher", myVoucher)
        comm.Parameters.AddWithValue("@fcvoucher", myFcVoucher)
        con.Open()
        comm.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from vouchers where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myFcVoucher)
        comm1.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from pend where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myFcVoucher)
        comm1.ExecuteNonQuery()
        comm1 = New OleDbCommand
        comm1.Connection = con
        sqlstring = "delete from pendings where voucher=?"
        comm1.CommandText = sqlstring
        comm1.Parameters.AddWithValue("@voucher", myFcVoucher)
        comm1.ExecuteNonQuery()
        con.Close()
    End Sub

    ''' <summary>
    ''' Highlights the filter box that has focus. The leave handlers put back the AntiqueWhite and
    ''' Navy colours.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFiltMr.Enter, txtFiltCity.Enter, txtFiltCashCredit.Enter, txtFiltParty.Enter, txtFiltRout.Enter, txtFiltNoTo.Enter, txtFiltNoFrom.Enter, txtFiltArea.Enter, txtFiltDateTo.Enter, txtFiltDateFrom.Enter
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
    End Sub

    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFiltMr.Leave, txtFiltCity.Leave, txtFiltCashCredit.Leave, txtFiltParty.Leave, txtFiltRout.Leave, txtFiltNoTo.Leave, txtFiltNoFrom.Leave, txtFiltArea.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFiltDateFrom_Leave(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFiltDateTo_Leave(sender As Object, e As EventArgs) Handles txtFiltDateTo.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' The Up key moves focus backward through the filter boxes: Mr, Rout, Area, City, Party, NoTo,
    ''' NoFrom, DateTo, DateFrom. The Enter handlers below move forward through part of the same
    ''' chain.
    ''' </summary>
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltMr.KeyDown, txtFiltCity.KeyDown, txtFiltCashCredit.KeyDown, txtFiltParty.KeyDown, txtFiltRout.KeyDown, txtFiltNoTo.KeyDown, txtFiltNoFrom.KeyDown, txtFiltArea.KeyDown, txtFiltDateTo.KeyDown, txtFiltDateFrom.KeyDown
        Dim k As Keys = e.KeyCode
        If k = Keys.Up Then
            If sender.Name = "txtFiltMr" Then
                txtFiltRout.Focus()
            ElseIf sender.Name = "txtFiltRout" Then
                txtFiltArea.Focus()
            ElseIf sender.Name = "txtFiltArea" Then
                txtFiltCity.Focus()
            ElseIf sender.Name = "txtFiltCity" Then
                txtFiltParty.Focus()
            ElseIf sender.Name = "txtFiltParty" Then
                txtFiltNoTo.Focus()
            ElseIf sender.Name = "txtFiltNoTo" Then
                txtFiltNoFrom.Focus()
            ElseIf sender.Name = "txtFiltNoFrom" Then
                txtFiltDateTo.Focus()
                ' Home puts the cursor at the start of the date box it moves to.
                SendKeys.Send("{Home}")
            ElseIf sender.Name = "txtFiltDateTo" Then
                txtFiltDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
        ' Escape closes the filter panel and its shadow, re-enables the controls disabled while it
        ' was open, and returns focus to the grid.
        If k = Keys.Escape Then
            panelSearch.Enabled = True
            panelFooterLeft.Enabled = True
            cmbGraphStyle.Enabled = True
            panelFilter.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub txtFiltDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateFrom.KeyPress
        Dim chara As Int32 = Asc(e.KeyChar)
        If chara = Keys.Enter Then
            ' dateValidated is cleared before focus moves and is read right after. Focus comes
            ' back to this box unless something run during the focus change has set it to true.
            dateValidated = False
            txtFiltDateTo.Focus()
            If dateValidated = False Then
                txtFiltDateFrom.Focus()
                Exit Sub
            End If
            SendKeys.Send("{Home}")
        End If
    End Sub
    Private Sub txtFiltDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateTo.KeyPress
        Dim chara As Int32 = Asc(e.KeyChar)
        If chara = Keys.Enter Then
            dateValidated = False
            txtFiltNoFrom.Focus()
            If dateValidated = False Then
                txtFiltDateTo.Focus()
            End If
        End If
    End Sub
    Private Sub txtFiltNoFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoFrom.KeyPress
        Dim chara As Int32 = Asc(e.KeyChar)
        If chara = Keys.Enter Then
            txtFiltNoTo.Focus()
        End If
    End Sub
    Private Sub txtFiltNoTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoTo.KeyPress
        Dim chara As Int32 = Asc(e.KeyChar)
        If chara = Keys.Enter Then
            txtFiltCashCredit.Focus()
        End If
    End Sub
    Private Sub txtFiltCashCredit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCashCredit.KeyPress
        Dim chara As Int32 = Asc(e.KeyChar)
        ' Every key, Enter included, is passed with the allowed values Both, Cash, Credit and
        ' Split before the Enter check moves focus on.
        Call ChangeTextForAll(Me, chara, txtFiltCashCredit, "Both,Cash,Credit,Split")
        If chara = Keys.Enter Then
            txtFiltParty.Focus()
        End If
    End Sub
End Class
