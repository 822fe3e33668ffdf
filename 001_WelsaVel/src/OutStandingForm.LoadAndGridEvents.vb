' Runs the outstanding-bills form from load through all keyboard and mouse work on its grid. On
' load it sets the sort order to due_date, clears myFilterFrom, and calls Shadow("control") unless
' the form was opened from one of the listed ledger, transaction or loan forms or with an active
' penalty. Grid keys open vouchers or transactions, cycle the sort and adjustment filters, and
' tick rows while keeping SelectedCount and SelectedTotal in step. In penalty mode the floating
' txtPenalty box edits the Pdc cell, and the grid stays disabled until Enter or Esc in that box
' re-enables it.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports MaterialSkin
Imports WelsaVel.GlobalModule
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web.Script.Serialization
Imports System.Web
Imports WelsaVel.eInvoiceDataModel
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports System.Drawing.Text
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Services
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit
Imports NCalc
Imports System.Math
Imports System.Windows
Imports System.Net.Mail
Imports WhatsappModule

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Private Sub OutStandingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ord = "due_date"
        myFilterFrom = ""
        AlignMe()
        ' Shadow is skipped when meLoadFrom is any listed form, or when both myWorkAsPenalty is
        ' non-empty and myPenalty is nonzero.
        If Not (meLoadFrom.Name = "singleledgerform" Or
            meLoadFrom.Name = "ledgerform" Or
            meLoadFrom.Name = "AllLedgerFormNew" Or
            meLoadFrom.Name = "ledgeropeningbalanceform" Or
            meLoadFrom.Name = modifyTransactionform.Name Or
            meLoadFrom.Name = LoanListForm.Name) AndAlso (myWorkAsPenalty = String.Empty Or myPenalty = 0) Then
            Shadow("control")
        End If
    End Sub
    Private Sub DGV_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.Enter
        MainMdi.ssCommand.Text = "Ctrl+V=Voucher Entry, Enter/F3=Modify, F4-All Adjustment, F10=Filter, Ctrl+P=Print"
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' The shared JetLoad_KeyDown handler sees every key first, before this form's own branches
        ' run.
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        ' The calling form is re-enabled and focused before this instance closes, and OutIndex is
        ' decremented after Close so the array slot is reused by the next outstanding form.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If meLoadFrom.Name = "mainform" Then
                loadframe()
            End If
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
            meFocusTo.focus()
            newOutStandingForm(OutIndex).Close()
            OutIndex = OutIndex - 1
        ElseIf (e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso myWorkAsPenalty = String.Empty) Or e.KeyCode = System.Windows.Forms.Keys.F3 Then
            Dim cosec, cotyp As String
            Dim balamt As Double
            Dim unid As String
            Dim vcn As String
            cosec = Trim(DGV.Item("Book", DGV.CurrentRow.Index).Value)
            cotyp = DGV.Item("Type", DGV.CurrentRow.Index).Value & ""
            balamt = 0
            ' The Receive cell shows "-" when nothing is received; a "-" leaves balamt at 0, which
            ' routes to OpenTransactionAndVoucher, while any nonzero amount opens OpenPupup with
            ' the voucher and unid.
            If DGV.Item("Receive", DGV.CurrentRow.Index).Value.ToString <> "-" Then
                balamt = Convert.ToDecimal(DGV.Item("Receive", DGV.CurrentRow.Index).Value)
            End If
            ' modifyBillVoucher is a shared field read by the opened form; Val yields 0 for a
            ' non-numeric voucher cell.
            modifyBillVoucher = Val(DGV.Item("Voucher", DGV.CurrentRow.Index).Value)
            unid = DGV.Item("Unid", DGV.CurrentRow.Index).Value
            vcn = DGV.Item("Vcn", DGV.CurrentRow.Index).Value
            If balamt <> 0 Then
                OpenPupup(modifyBillVoucher, unid)
            Else
                OpenTransactionAndVoucher(cosec, cotyp, modifyBillVoucher, vcn, unid)
            End If
            e.Handled = True
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso myWorkAsPenalty = "yes" Then
            txtPenalty.Text = DGV.Item("Pdc", DGV.CurrentRow.Index).Value
            ' Places the box over the current row assuming 28-pixel rows, e.g. current row 12 with
            ' first displayed row 10 gives Top = DGV.Top + 56.
            txtPenalty.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
            txtPenalty.Visible = True
            txtPenalty.Focus()
            ' The grid stays disabled until txtPenalty_KeyPress handles Enter or Esc.
            DGV.Enabled = False
            e.Handled = True
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F5 Then
            ' F5 cycles due_date → party → station → due_date and refills each time; any other ord
            ' value is left unchanged and nothing is refilled.
            If ord = "due_date" Then
                ord = "party"
                Fill()

            ElseIf ord = "party" Then
                ord = "station"
                Fill()

            ElseIf ord = "station" Then
                ord = "due_date"
                Fill()
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F4 Then
            ' F4 cycles PENDING → PENDALL → ALL → PENDING; any other text restarts at PENDING.
            If txtAdjusment.Text = "PENDING" Then
                txtAdjusment.Text = "PENDALL"
            ElseIf txtAdjusment.Text = "PENDALL" Then
                txtAdjusment.Text = "ALL"
            Else
                txtAdjusment.Text = "PENDING"
            End If
            Fill()
            e.Handled = True
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F10 Then
            ' The grid is disabled while the filter controls have focus; myFilterFrom = "direct"
            ' marks that the filter was opened from the grid rather than on load.
            DGV.Enabled = False
            myFilterFrom = "direct"
            Shadow("control")
            txtAdjusment.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub DGV_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim i As Integer
        ' Ctrl+letter arrives as its control code (Ctrl+P = 16), and plain keys as their ASCII
        ' codes: 43 '+', 45 '-', 32 space, 42 '*', 47 '/'.
        i = Asc(e.KeyChar)
        JetLoad_KeyPress(i, sender, Me)
        '16 = CTRL+P
        If i = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs)
            '19 = CTRL+S
        ElseIf i = 19 Then
            ' The grid is disabled during CreateVoucher so keys cannot change ticks mid-way, and
            ' it is re-enabled and refocused afterwards.
            DGV.Enabled = False
            CreateVoucher()
            DGV.Enabled = True
            DGV.Focus()
            '22 = CTRL+V
        ElseIf Asc(e.KeyChar) = 22 Then
            ' The form disables itself while the receipt voucher is open; meCallFrom and meFocusTo
            ' let that form hand focus back to DGV. VFindex is raised before use so the voucher
            ' form takes a fresh slot.
            Me.Enabled = False
            VFindex += 1
            newVchForm(VFindex) = New VoucherEntryForm
            newVchForm(VFindex).meCallFrom = Me
            newVchForm(VFindex).meFocusTo = DGV
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "OutStanding"
            newVchForm(VFindex).meVoucherBook = "RECEIPT"
            newVchForm(VFindex).Show()
            newVchForm(VFindex).txtDate.Focus()

        ElseIf i = 43 Then
            ' '+' ticks only an unticked row, so pressing it twice never counts a row twice.
            If DGV.Item("Check", DGV.CurrentRow.Index).Value = False Then
                DGV.Item("Check", DGV.CurrentRow.Index).Value = True
                SelectedCount += 1
                ' Balances containing "Cr" reduce the total. Val reads the leading number, so
                ' "1500.00 Cr" subtracts 1500 and "800.00 Dr" adds 800.
                If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                    SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                End If
            End If

            ' Moves to the next row so repeated presses tick down the list; on the last row the
            ' cursor stays put.
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        ElseIf i = 45 Then
            ' '-' unticks only a ticked row and reverses the amount that row added.
            If DGV.Item("Check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("Check", DGV.CurrentRow.Index).Value = False
                SelectedCount -= 1
                If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                    SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                End If
            End If

            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        ElseIf i = 32 Then
            ' Space toggles the row, with the same sign rule applied in reverse when unticking.
            If DGV.Item("Check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("Check", DGV.CurrentRow.Index).Value = False
                SelectedCount -= 1
                If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                    SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                End If
            Else
                DGV.Item("Check", DGV.CurrentRow.Index).Value = True
                SelectedCount += 1
                If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                    SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                Else
                    SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                End If
            End If

            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        ElseIf i = 42 Then
            ' '*' rebuilds both totals from zero while ticking every row, so earlier ticks are not
            ' counted twice.
            SelectedTotal = 0
            SelectedCount = 0
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = True
                SelectedCount += 1
                If InStr(DGV.Item("Balance", i).Value & String.Empty, "Cr") > 0 Then
                    SelectedTotal -= Val(DGV.Item("Balance", i).Value & String.Empty)
                Else
                    SelectedTotal += Val(DGV.Item("Balance", i).Value & String.Empty)
                End If
            Next
        ElseIf i = 47 Then
            ' '/' clears every tick and zeroes both totals.
            SelectedTotal = 0
            SelectedCount = 0
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next

        End If
    End Sub

    Private Sub DGV_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            ' Copies the current row's party details into the footer labels. Any exception is
            ' swallowed, so labels after a failing cell keep their previous text.
            If DGV.CurrentRow IsNot Nothing Then
                lblNameBot.Text = DGV.Item("Name", DGV.CurrentRow.Index).Value
                lblAdd1.Text = DGV.Item("Add1", DGV.CurrentRow.Index).Value
                lblAdd2.Text = DGV.Item("Add2", DGV.CurrentRow.Index).Value
                lblCity.Text = DGV.Item("City", DGV.CurrentRow.Index).Value
                lblCont.Text = DGV.Item("Contact", DGV.CurrentRow.Index).Value
                lblPhone.Text = DGV.Item("Phone", DGV.CurrentRow.Index).Value
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
        Try
            ' A click toggles the current row's tick with the same Cr/Dr accounting as Space, but
            ' does not move to the next row.
            If DGV.CurrentRow IsNot Nothing Then
                If DGV.Item("Check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("Check", DGV.CurrentRow.Index).Value = False
                    SelectedCount -= 1
                    If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                        SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                    Else
                        SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                    End If
                Else
                    DGV.Item("Check", DGV.CurrentRow.Index).Value = True
                    SelectedCount += 1
                    If InStr(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty, "Cr") > 0 Then
                        SelectedTotal -= Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                    Else
                        SelectedTotal += Val(DGV.Item("Balance", DGV.CurrentRow.Index).Value & String.Empty)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' For finance companies, a row whose final and balance values are both positive but differ
        ' is painted orange, e.g. final 500 and balance "450 Dr".
        If InStr(comptype, "FINANCE") > 0 AndAlso Val(DGV.Rows(e.RowIndex).Cells("final").Value & String.Empty) > 0 AndAlso Val(DGV.Rows(e.RowIndex).Cells("balance").Value & String.Empty) > 0 Then
            If Val(DGV.Rows(e.RowIndex).Cells("final").Value & String.Empty) <> Val(DGV.Rows(e.RowIndex).Cells("balance").Value & String.Empty) Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = System.Drawing.Color.Orange
            End If
        ElseIf (Trim(DGV.Rows(e.RowIndex).Cells("ordno").Value & String.Empty) = "C6" AndAlso InStr(DGV.Rows(e.RowIndex).Cells("balance").Value, "Cr") > 0) Or (Mid(Trim(DGV.Rows(e.RowIndex).Cells("ordno").Value & String.Empty), 1, 2) = "D3" AndAlso InStr(DGV.Rows(e.RowIndex).Cells("balance").Value, "Dr") > 0) Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = System.Drawing.Color.Red
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Red
        End If
    End Sub
    Private Sub txtPenalty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPenalty.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        '13      Enter Key
        If KeyAscii = 13 Then
            ' Enter writes the value with Setting.Deci decimal places, e.g. Deci 2 turns "12.5"
            ' into "12.50".
            DGV.Item("Pdc", DGV.CurrentRow.Index).Value = Format(Val(txtPenalty.Text), "0." & New String("0"c, Setting.Deci))
            DGV.Enabled = True
            DGV.Focus()
            txtPenalty.Visible = False
            '27      Esc Key
        ElseIf KeyAscii = 27 Then
            DGV.Enabled = True
            DGV.Focus()
            txtPenalty.Visible = False
        End If
    End Sub

End Class
