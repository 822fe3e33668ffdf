' Drives the voucher entry form's startup, its bottom button row and keyboard entry in the ledger
' grid and date box. Load prepares the grid and an empty adjustment table, and Align_Buttons sizes
' the buttons from the delete permission for the voucher type. Get__BookType sets myBook and
' myType, which txtDate_KeyDown passes to the series check and the series form. In the date box,
' Enter moves focus, which runs the date validation and sets dateValidated before the weekday
' block check. In the grid, C/D replace the current row with a blank Cr/Dr row, and Enter opens
' ledger entry for the row and places the edit boxes over it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Friend Class VoucherEntryForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the buttons out left to right in equal widths. A "H" delete permission hides Delete,
    ''' and only RECEIPT shows Print Receipt, so the divisor counts the slots in use. For example, a
    ''' 840-wide RECEIPT form with Delete allowed gives 840 / 7 = 120 per button; Option Strict Off
    ''' rounds the Double result into the Integer.
    ''' </summary>
    Public Sub Align_Buttons()
        Dim myBtnWidth As Integer
        Dim flgText As String = String.Empty

        ' A voucher type not in this list leaves flgText empty, so Delete stays shown.
        If Trim(txtVchType.Text) = "RECEIPT" Then
            flgText = UserPower.AccountsMenu.ReceiptDelete
        ElseIf Trim(txtVchType.Text) = "PAYMENT" Then
            flgText = UserPower.AccountsMenu.PaymentDelete
        ElseIf Trim(txtVchType.Text) = "CONTRA" Then
            flgText = UserPower.AccountsMenu.ContraDelete
        ElseIf Trim(txtVchType.Text) = "JOURNAL" Then
            flgText = UserPower.AccountsMenu.JournalDelete
        ElseIf Trim(txtVchType.Text) = "DEBIT NOTE" Then
            flgText = UserPower.AccountsMenu.DebitNoteDelete
        ElseIf Trim(txtVchType.Text) = "CREDIT NOTE" Then
            flgText = UserPower.AccountsMenu.CreditNoteDelete
        ElseIf Trim(txtVchType.Text) = "SALES" Then
            flgText = UserPower.AccountsMenu.SalesDelete
        ElseIf Trim(txtVchType.Text) = "PURCHASE" Then
            flgText = UserPower.AccountsMenu.PurchaseDelete
        ElseIf Trim(txtVchType.Text) = "TDS JOURNAL" Then
            flgText = UserPower.AccountsMenu.TDSJourDelete
        ElseIf Trim(txtVchType.Text) = "INTEREST JOURNAL" Then
            flgText = UserPower.AccountsMenu.InterestJourDelete
        End If

        If flgText = "H" Then
            If txtVchType.Text = "RECEIPT" Then
                myBtnWidth = Me.Width / 6
            Else
                myBtnWidth = Me.Width / 5
            End If
        Else
            If txtVchType.Text = "RECEIPT" Then
                myBtnWidth = Me.Width / 7
            Else
                myBtnWidth = Me.Width / 6
            End If
        End If

        btnNext.Width = myBtnWidth
        btnModify.Width = myBtnWidth
        If flgText = "H" Then
            ' Zero width lets the Left chain below close the gap, so the next button starts where
            ' Delete would have been.
            btnDelete.Width = 0
            btnDelete.Visible = False
        Else
            btnDelete.Width = myBtnWidth
        End If
        btnPrintReceipt.Width = myBtnWidth
        btnPrintVoucher.Width = myBtnWidth
        btnPrintAdvise.Width = myBtnWidth
        btnExit.Width = myBtnWidth

        ' Each Left is the previous button's Left plus its Width, so these lines must run after
        ' the widths are set and in this order.
        btnNext.Left = 0
        btnModify.Left = btnNext.Left + btnNext.Width
        btnDelete.Left = btnModify.Left + btnModify.Width
        If txtVchType.Text = "RECEIPT" Then
            btnPrintReceipt.Left = btnDelete.Left + btnDelete.Width
            btnPrintVoucher.Left = btnPrintReceipt.Left + btnPrintReceipt.Width
        Else
            ' The hidden Print Receipt slot is skipped by starting Print Voucher right after
            ' Delete.
            btnPrintReceipt.Visible = False
            btnPrintVoucher.Left = btnDelete.Left + btnDelete.Width
        End If
        btnPrintAdvise.Left = btnPrintVoucher.Left + btnPrintVoucher.Width
        btnExit.Left = btnPrintAdvise.Left + btnPrintAdvise.Width
    End Sub
    ''' <summary>
    ''' Maps the voucher book name to the book and type codes. JOURNAL, TDS JOURNAL and INTEREST
    ''' JOURNAL give the same pair. A name not listed leaves myBook and myType at their previous
    ''' values. The type strings are kept exactly as written, including the leading space on most of
    ''' them.
    ''' </summary>
    Public Sub Get__BookType()

        If meVoucherBook = "RECEIPT" Then
            myBook = "R" : myType = " C"
        ElseIf meVoucherBook = "PAYMENT" Then
            myBook = "P" : myType = " G"
        ElseIf meVoucherBook = "JOURNAL" Then
            myBook = "J" : myType = " Z"
        ElseIf meVoucherBook = "FEES" Then
            myBook = "J" : myType = " B"
        ElseIf meVoucherBook = "SALES" Then
            myBook = "S" : myType = " A"
        ElseIf meVoucherBook = "PURCHASE" Then
            myBook = "A" : myType = " E"
        ElseIf meVoucherBook = "CONTRA" Then
            myBook = "C" : myType = " D"
        ElseIf meVoucherBook = "DEBIT NOTE" Then
            myBook = "D" : myType = " B"
        ElseIf meVoucherBook = "CREDIT NOTE" Then
            myBook = "E" : myType = " F"
        ElseIf meVoucherBook = "TDS JOURNAL" Then
            myBook = "J" : myType = " Z"
        ElseIf meVoucherBook = "INTEREST JOURNAL" Then
            myBook = "J" : myType = " Z"
        ElseIf meVoucherBook = "INPUT GST" Then
            myBook = "I" : myType = "K"
        ElseIf meVoucherBook = "OUTPUT GST" Then
            myBook = "O" : myType = "K"
        End If

    End Sub
    ''' <summary>
    ''' The setup calls run before the grid is used. myDt ends up as a column-only copy of the
    ''' adjustment table structure, because DataTable.Clone copies the schema without rows.
    ''' </summary>
    Private Sub VoucherEntryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        unloadframe()
        align()
        DGV_Load()
        DGV_SelectionChanged()
        myDt = New DataTable
        myDt = Outstanding_Adjust_TableStructure().Clone
        Try
            panelButtons.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The selection colours are highlighted only while the grid has focus; DGV_Leave restores the
    ''' base colours.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter

        DGV.DefaultCellStyle.SelectionBackColor = ColorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorMybaseSelectedFore

    End Sub

    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave

        DGV.DefaultCellStyle.SelectionBackColor = ColorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorMybaseFore

    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                funExittoledgers("loop")
            ' End moves on to the narration only when the voucher balances and is not empty. Debit
            ' 500 with credit 500 passes; 0 and 0 shows the mismatch message.
            Case Keys.End
                If dtot = ctot And (dtot <> 0 Or ctot <> 0) Then
                    txtRemark1.Focus()
                Else
                    MsgBox("Debit and Credit Missmatch", MsgBoxStyle.Information)
                    DGV.Focus()

                End If
        End Select
        ' Marking every key handled keeps the grid from applying its own key actions, such as row
        ' navigation.
        e.Handled = True
    End Sub

    Private Sub DGV_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim pbKeyUpper As Short
        ' The character code picks the action: 67/99 are C/c, 68/100 are D/d and 13 is Enter.
        pbKeyUpper = Asc(eventArgs.KeyChar)
        di = DGV.CurrentRow.Index
        DGV_SelectionChanged()

        If pbKeyUpper = 67 Or pbKeyUpper = 99 Then
            ' The row is removed and a blank one is inserted at the same index, so any party or
            ' amount already on that row is discarded before the side is set.
            DGV.Rows.RemoveAt(di)
            DGV.Rows.Insert(di, 1)
            DGV.Item("cd", di).Value = "Cr"
            DGV.CurrentCell = DGV.Rows(di).Cells("cd")

        End If
        If pbKeyUpper = 68 Or pbKeyUpper = 100 Then
            DGV.Rows.RemoveAt(di)
            DGV.Rows.Insert(di, 1)
            DGV.Item("cd", di).Value = "Dr"
            DGV.CurrentCell = DGV.Rows(di).Cells("cd")

        End If
        If (pbKeyUpper = 13) Then
            ' rep is reset before modifyvoucherentry, and the branch below tests it after the
            ' call; myCurDrCr is captured from the row first.
            rep = False
            myCurDrCr = DGV.Item("cd", DGV.CurrentRow.Index).Value
            modifyvoucherentry(di)
            If rep = False Then

                txtParty.Visible = True
                txtParty.Text = DGV.Item("pname", DGV.CurrentRow.Index).Value
                CallLedgerForm(myCurDrCr, di)
                If Trim(myCurDrCr) = "Dr" Then
                    txtDebit.Visible = True
                    ' The amount box is prefilled with what balances the voucher. With debit 300
                    ' and credit 1000, a Dr row gets 700.00; a Cr row would get dtot - ctot, here
                    ' -700.00.
                    txtDebit.Text = Format(ctot - dtot, "0.00")

                End If
                If Trim(myCurDrCr) = "Cr" Then
                    txtCredit.Visible = True
                    txtCredit.Text = Format(dtot - ctot, "0.00")

                End If

            Else
                txtParty.Visible = True
                CallLedgerForm(DGV.Item("cd", di).Value, di)
                If Trim(DGV.Item("cd", di).Value) = "Dr" Then
                    txtDebit.Visible = True
                    txtDebit.Text = Format(ctot - dtot, "0.00")

                End If
                If Trim(DGV.Item("cd", di).Value) = "Cr" Then
                    txtCredit.Visible = True
                    txtCredit.Text = Format(dtot - ctot, "0.00")


                End If
            End If

            ' The overlay boxes sit at DGV.Top plus 22 pixels per row below the first visible row.
            ' For example, current row 5, first visible row 2 and grid top 100 give 166. xx holds
            ' the row of the previous Enter. When the grid is scrolled and the current row is past
            ' xx, the boxes keep their old position.
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If xx >= DGV.CurrentRow.Index Then

                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22

                End If
            Else
                If xx >= DGV.CurrentRow.Index Then


                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22

                ElseIf DGV.CurrentRow.Index >= 1 Then
                    txtCD.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtDebit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtCredit.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    txtParty.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                    lblBalance.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
                Else
                    ' This branch is reached only for row 0 when xx is below 0, which is the same
                    ' position the formula gives with no scrolling.
                    txtCD.Top = DGV.Top
                    txtDebit.Top = DGV.Top
                    txtCredit.Top = DGV.Top
                    txtParty.Top = DGV.Top
                    lblBalance.Top = DGV.Top

                End If
            End If
            xx = DGV.CurrentRow.Index

        End If
        ' Zeroing the code makes the next test always true, so every keypress is swallowed and
        ' typed characters never reach the grid cells.
        pbKeyUpper = 0
        If (pbKeyUpper = 0) Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub DGV_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        ' This draws at most once per tmp reset: in modify mode, the first paint of a row-1 cell
        ' fills a fixed 1000×22 band at (50,22) and writes row 1's party name. oRect.X - (oRect.X
        ' \ 1) is 50 - 50 = 0, so the text starts at x 0.
        If e.RowIndex = 1 And meNewModify = "modify" And Not tmp Then
            Using gridLineBrush As Brush = New SolidBrush(DGV.GridColor)
                Using backColorBrush As Brush = New SolidBrush(e.CellStyle.BackColor)
                    Using gridLinePen As New Pen(gridLineBrush)

                        Dim oRect As New Rectangle(50, 22, 1000, 22)

                        e.Graphics.FillRectangle(Brushes.DarkRed, oRect)
                        e.Graphics.DrawString(DGV.Item("pname", 1).Value, e.CellStyle.Font, Brushes.Red, oRect.X - (oRect.X \ 1), oRect.Y)
                        e.Handled = True


                    End Using
                End Using
            End Using
            tmp = True

        End If

    End Sub
    Private Sub txt_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtVchNo.Enter, txtDate.Enter, txtParty.Enter, txtCD.Enter, txtVchType.Enter, txtDebit.Enter, txtCredit.Enter, txtRemark1.Enter, txtRemark2.Enter, txtCheque.Enter, txtBankName.Enter, txtBankBranch.Enter

        ' The handler is chosen by the control's late-bound name, which Option Strict Off allows.
        ' SendKeys queues keystrokes to the focused box: Home puts the caret at the start, and
        ' Home then Shift+End selects the whole text. The MDI status line shows the shortcut keys
        ' for the box.
        If Sender.name = "txtDate" Then
            SendKeys.Send("{Home}")
            MainMdi.ssCommand.Text = ""
        ElseIf Sender.name = "txtCD" Then
            DGV_SelectionChanged()
            SendKeys.Send("{Home}")
            txtRemark1.Enabled = False : txtRemark2.Enabled = False
            MainMdi.ssCommand.Text = ""
        ElseIf Sender.name = "txtVchNo" Then
            MainMdi.ssCommand.Text = "F2-Voucher Type" & Space(4) & "F9-Multi Narration"
        ElseIf Sender.name = "txtRemark1" Or Sender.name = "txtRemark2" Then
            MainMdi.ssCommand.Text = "F11-Narrations"
        Else
            SendKeys.Send("{Home}+{End}")
            MainMdi.ssCommand.Text = ""
        End If

        Sender.BackColor = ColorMybaseSelectedBack
        Sender.ForeColor = ColorMybaseSelectedFore

    End Sub

    ''' <summary>
    ''' txtDate is left out here because txtDate_Leave restores the same colours for it.
    ''' </summary>
    Private Sub txt_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtVchNo.Leave, txtParty.Leave, txtDebit.Leave, txtCredit.Leave, txtCD.Leave, txtVchType.Leave, txtRemark1.Leave, txtRemark2.Leave, txtCheque.Leave, txtBankName.Leave, txtBankBranch.Leave

        Sender.BackColor = ColorMybaseBack
        Sender.ForeColor = ColorMybaseFore

    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDate.Leave
        sender.BackColor = ColorMybaseBack
        sender.ForeColor = ColorMybaseFore

    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        KeyBlockCheck = e.KeyCode
        Select Case e.KeyCode
            Case Keys.Escape
                funExittoledgers("direct")
            ' dateValidated is cleared before focus moves. Moving focus away runs txtDate's
            ' Validating and, if that is not cancelled, Validated, so after Focus() the flag tells
            ' whether the typed date was accepted.
            Case Keys.Enter
                KeyBlockCheck = Keys.Enter
                dateValidated = False
                If meNewModify = "modify" Or meLoadAs = "Ledger" Or meLoadAs = "Transaction" Then
                    txtVchType.Focus()
                    If dateValidated Then
                        myDateContinue = Convert.ToDateTime(txtDate.Text, DateCulture)
                        ' Weekday counts from Sunday by default, and WeekdayName is told the same
                        ' first day, so the name matches the date. It is uppercased to compare
                        ' with myVoucherBlockDay.
                        lblEntryDay.Text = WeekdayName(Weekday(Convert.ToDateTime(txtDate.Text, DateCulture)), False, FirstDayOfWeek.Sunday)
                        If myVoucherBlockDay = UCase(lblEntryDay.Text) Then

                            ' On a blocked weekday this form is disabled and StopForm is shown
                            ' over the wait shadow, with focus set to come back to the date box.
                            Me.Enabled = False
                            WaitShadow.Close() : WaitShadow.Show()
                            StopForm.lblMsg1.Text = "Voucher Entry Not Allowed" : StopForm.lblMsg2.Text = "On " & myVoucherBlockDay
                            StopForm.meLoadFrom = Me : StopForm.meFocusTo = txtDate
                            WaitShadow.ShadoAlign(StopForm)

                        Else
                            txtVchType.Focus()
                        End If


                    Else
                        txtDate.Focus()
                    End If

                Else
                    ' New entries go to the voucher number instead of the voucher type, and may
                    ' first open the series picker.
                    txtVchNo.Focus()
                    If dateValidated Then
                        myDateContinue = Convert.ToDateTime(txtDate.Text, DateCulture)
                        lblEntryDay.Text = WeekdayName(Weekday(Convert.ToDateTime(txtDate.Text, DateCulture)), False, FirstDayOfWeek.Sunday)
                        If myVoucherBlockDay <> UCase(lblEntryDay.Text) Then
                            If _Check_Account_Series_Allowed(myBook, myType) Then
                                ' The counters are bumped before use, so each picker and its
                                ' shadow get a new array slot. This form stays disabled while the
                                ' picker is open.
                                vsIndex = vsIndex + 1
                                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                                newVoucherSeriesForm(vsIndex).meLoadAs = Me.Name : newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                                newVoucherSeriesForm(vsIndex).myBook = myBook : newVoucherSeriesForm(vsIndex).myType = myType
                                IndexShadow = IndexShadow + 1
                                newShadowForm(IndexShadow) = New ShadowForm
                                newShadowForm(IndexShadow).Show()
                                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                                newVoucherSeriesForm(vsIndex).DGV.Focus()
                                Me.Enabled = False
                            Else
                                txtVchNo.Focus()
                            End If
                        Else
                            Me.Enabled = False
                            WaitShadow.Close() : WaitShadow.Show()
                            StopForm.lblMsg1.Text = "Voucher Entry Not Allowed" : StopForm.lblMsg2.Text = "On " & myVoucherBlockDay
                            StopForm.meLoadFrom = Me : StopForm.meFocusTo = txtDate
                            WaitShadow.ShadoAlign(StopForm)
                        End If

                    Else
                        txtDate.Focus()
                    End If
                End If
        End Select
    End Sub

    Private Sub txtDate_Validating(sender As Object, e As CancelEventArgs) Handles txtDate.Validating
        Dim res As Date
        ' Only the exact dd-MM-yyyy pattern is accepted, so a day or month without a leading zero
        ' fails. Cancelling keeps focus in the box, so Validated does not run and dateValidated
        ' stays False.
        If Date.TryParseExact(txtDate.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, res) = False Then
            MsgBox("PLEASE FEED A VALID DATE", MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly)
            e.Cancel = True
            txtDate.Focus()
        Else
            ' The parsed date passes through Check_DateFromValidated and is written back in the
            ' canonical format.
            res = Check_DateFromValidated(res)
            txtDate.Text = Format(res, "dd-MM-yyyy")
        End If
    End Sub

    Private Sub txtDate_Validated(sender As Object, e As EventArgs) Handles txtDate.Validated
        dateValidated = True
    End Sub

    Private Sub txtVchType_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtVchType.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' JetLoad_KeyDown sees every key before the checks below. Code 27 is Escape, and Enter
        ' moves on to the voucher number. Any other key opens the voucher type list and moves
        ' focus into it.
        Call JetLoad_KeyDown(KeyCode, eventSender, Me)

        If KeyCode = 27 Then
            funExittoledgers("direct")
        ElseIf KeyCode = Keys.Enter Then
            txtVchNo.Focus()
            Exit Sub

        Else
            Shadow("vchtype")
            VchtypeIndex()
            DGV_Type.Focus()
        End If
    End Sub


End Class
