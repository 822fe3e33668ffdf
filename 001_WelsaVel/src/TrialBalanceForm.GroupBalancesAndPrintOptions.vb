' Computes trial-balance group totals in dtGroup from ledger rows in dtLed, and drives the print,
' view and Excel option panel. Balance_Upto_Groups runs in two passes. The first pass totals each
' group's own ledgers. The second pass rolls child groups into their parents, and it can then fold
' group C5's opening into group C. The print handlers share myPos to decide whether DGV_Trial or
' DGV is disabled while the panel is open and re-enabled afterwards. Report_TrialBalance receives
' the mode and the active grid.
Imports VB = Microsoft.VisualBasic
Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    Sub Balance_Upto_Groups()
        Try
            Dim bal As Double = 0
            Dim origin_type As String = String.Empty
            Dim groupBal As Double = 0
            Dim balType As String = String.Empty
            Dim debit, credit As Double
            Dim cond As String = String.Empty
            ' Clears the totals of every group except C5 before the passes start. C5's own debit,
            ' credit and balance are never reset here, and the first pass writes only its opening.
            For Each r As DataRow In dtGroup.Select("ordno<>'C5'")
                r("opning") = 0 : r("debit") = 0 : r("credit") = 0 : r("balance") = 0
            Next
            For Each GR As DataRow In dtGroup.Rows
                bal = 0
                debit = 0
                credit = 0
                groupBal = 0 ' balance of the group which is actually closing for group
                ' Matches ledgers to the group by ordno. Openings are summed as signed values,
                ' with Dr positive and Cr negative, so the Dr and Cr entries cancel out. For
                ' example, openings of 300 Dr and 500 Cr give bal = -200.
                Dim ledAmt() As DataRow = dtLed.Select("ordno='" & GR("ordno") & "'")
                For Each rwL As DataRow In ledAmt
                    If rwL("optype") = "Dr" Then
                        bal += rwL("opening")
                    Else
                        bal -= rwL("opening")
                    End If
                    debit += rwL("debit")
                    credit += rwL("credit")
                Next

                ' Both branches give the same result, bal + debit - credit, written in the sign of
                ' the side. For example, bal = -500 with debit 200 and credit 100 gives -(500 +
                ' 100 - 200) = -400, which is a 400 Cr balance. A zero bal falls to Cr.
                If bal > 0 Then
                    origin_type = "Dr"
                    groupBal = bal + debit - credit
                Else
                    origin_type = "Cr"
                    groupBal = (Math.Abs(bal) + credit - debit) * -1
                End If

                If groupBal > 0 Then
                    balType = "Dr"
                Else
                    balType = "Cr"
                End If
                ' The stored opening is the unsigned amount, and optype keeps the side. For C5,
                ' only the opening is written, so its debit and credit keep whatever values they
                ' already had.
                If GR("ordno") = "C5" Then
                    GR("opning") = Math.Abs(bal)
                    GR("optype") = origin_type
                Else
                    GR("opning") = Math.Abs(bal)
                    GR("optype") = origin_type
                    GR("debit") = debit
                    GR("credit") = credit
                End If
            Next
            ' Rows are visited in descending order of their parent code. A parent picks up a
            ' child's rolled-up figures only if that child was visited earlier. Otherwise it picks
            ' up only the child's direct ledger totals.
            For Each r As DataRow In dtGroup.Select("", "[group] desc")
                Len(r("ordno"))
                If r("ordno") = "D31" Then X = 0
                ' Selects the direct children of the current row. C5 is left out of every parent's
                ' rollup except when the row being processed is C5 itself.
                cond = "[group]='" & r("ordno") & "' " & IIf(r("ordno") = "C5", "", " AND ordno<>'C5' ")
                ' Rebuilds the signed opening from the stored unsigned amount and its Dr/Cr type.
                ' The row's own debit and credit then become the starting values for the running
                ' sums.
                If r("optype") = "Cr" Then
                    bal = Val(r("opning")) * -1
                Else
                    bal = Val(r("opning"))
                End If
                optype = r("optype")
                debit = Val(r("debit"))
                credit = Val(r("credit"))
                groupBal = 0
                ' Adds each child's signed opening, debit and credit onto the parent's running
                ' totals.
                For Each GR As DataRow In dtGroup.Select(cond)
                    If GR("optype") = "Dr" Then
                        bal += GR("opning")
                    Else
                        bal -= GR("opning")
                    End If
                    debit += GR("debit")
                    credit += GR("credit")
                Next

                ' Uses the same side rule as the first pass. For example, a net opening of 1000 Dr
                ' with debit 0 and credit 1500 gives groupBal = -500, which is stored as balance
                ' 500 with baltype Cr.
                If bal > 0 Then
                    origin_type = "Dr"
                    groupBal = bal + debit - credit
                Else
                    origin_type = "Cr"
                    groupBal = (Math.Abs(bal) + credit - debit) * -1
                End If

                If groupBal > 0 Then
                    balType = "Dr"
                Else
                    balType = "Cr"
                End If
                ' Overwrites the row with its rolled-up figures. Later rows in the loop that
                ' select this one as a child read these updated values.
                r("opning") = Math.Abs(bal)
                r("optype") = origin_type
                r("debit") = debit
                r("credit") = credit
                r("balance") = Math.Abs(groupBal)
                r("baltype") = balType
            Next
            ' Records which opening-filter setting these totals were built with.
            lastFiltOpe = txtFiltOpe.Text
            ' When the filter is YES, C5's opening is applied to group C's closing balance. It is
            ' added when both are on the same side and subtracted when they are on opposite sides.
            ' baltype is not recomputed, so a subtraction larger than the balance leaves a
            ' negative amount in balance.
            If txtFiltOpe.Text = "YES" Then
                For Each r As DataRow In dtGroup.Select("ordno='C'")
                    For Each GR As DataRow In dtGroup.Select("ordno='C5'")
                        If r("baltype") = "Dr" Then
                            If GR("optype") = "Dr" Then
                                r("balance") = Val(r("balance")) + Val(GR("opning"))
                            Else
                                r("balance") = Val(r("balance")) - Val(GR("opning"))
                            End If
                        Else
                            If GR("optype") = "Dr" Then
                                r("balance") = Val(r("balance")) - Val(GR("opning"))
                            Else
                                r("balance") = Val(r("balance")) + Val(GR("opning"))
                            End If
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            ' Any failure during the calculation is shown to the user in a message box instead of
            ' being raised. dtGroup may then be left partly updated.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Disables whichever grid is active so it can't take keys while the print options panel is
    ''' open. Focus is then placed on the first option.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        If myPos = "trial" Then
            DGV_Trial.Enabled = False
        Else
            DGV.Enabled = False
        End If
        Shadow("print")
        txtPrintOpening.Focus()
    End Sub

    ''' <summary>
    ''' Highlights the focused button. The matching Leave handler restores the normal colours.
    ''' </summary>
    Private Sub btnPrint_Enter(sender As Object, e As EventArgs) Handles btnPrint.Enter, btnExcel.Enter, btnView.Enter, btnCancelPrint.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnPrint.Leave, btnExcel.Leave, btnView.Leave, btnCancelPrint.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Closes the option panel and its shadow, and hands control back to the search panel and the
    ''' active grid.
    ''' </summary>
    Private Sub btnCancelPrint_Click(sender As Object, e As EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        If myPos = "trial" Then
            DGV_Trial.Enabled = True : DGV_Trial.Focus()
        Else
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Hides the options, then shows the wait shadow and message while the report is generated. The
    ''' form is refreshed first so the hidden panel is repainted before the report work begins.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        If myPos = "trial" Then
            Report_TrialBalance("view", DGV_Trial)
        Else
            Report_TrialBalance("view", DGV)
        End If
        ' The wait form is closed only after Report_TrialBalance returns. If that call throws, the
        ' wait form stays open and the grid stays disabled.
        pleasewaitform.Close() : WaitShadow.Close()
        panelSearch.Enabled = True
        If myPos = "trial" Then
            DGV_Trial.Enabled = True : DGV_Trial.Focus()
        Else
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        If myPos = "trial" Then
            Report_TrialBalance("view", DGV_Trial)
        Else
            Report_TrialBalance("view", DGV)
        End If
        pleasewaitform.Close() : WaitShadow.Close()
        Me.Focus() : Me.Enabled = True
        panelSearch.Enabled = True
        If myPos = "trial" Then
            DGV_Trial.Enabled = True : DGV_Trial.Focus()
        Else
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the view handler, but passes "excel" as the mode.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        Me.Focus() : Me.Refresh() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        If myPos = "trial" Then
            Report_TrialBalance("excel", DGV_Trial)
        Else
            Report_TrialBalance("excel", DGV)
        End If
        pleasewaitform.Close() : WaitShadow.Close()
        Me.Focus() : Me.Enabled = True
        panelSearch.Enabled = True
        If myPos = "trial" Then
            DGV_Trial.Enabled = True : DGV_Trial.Focus()
        Else
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared handlers for the four option boxes. They restore the colours on leave, highlight on
    ''' enter, and handle navigation keys.
    ''' </summary>
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtBalance.Leave, txtPrintClosing.Leave, txtPrintOpening.Leave, txtPrintTrans.Leave
        sender.BackColor = sender.Parent.BackColor : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtBalance.Enter, txtPrintClosing.Enter, txtPrintOpening.Enter, txtPrintTrans.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBalance.KeyDown, txtPrintClosing.KeyDown, txtPrintOpening.KeyDown, txtPrintTrans.KeyDown
        ' Escape cancels in the same way as the cancel button. Up moves to the previous box unless
        ' this box has tab index 0. Enter advances with a simulated Tab. PageDown starts the view
        ' report straight away.
        If CShort(e.KeyCode) = Keys.Escape Then
            panelPrintControl.Visible = False : panelShadow.Visible = False
            panelSearch.Enabled = True
            If myPos = "trial" Then
                DGV_Trial.Enabled = True : DGV_Trial.Focus()
            Else
                DGV.Enabled = True : DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnView_Click(btnView, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each option box passes the typed key and its comma-separated list of allowed values to
    ''' ChangeTextForAll.
    ''' </summary>
    Private Sub txtPrintopening_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPrintOpening.KeyPress
        ChangeTextForAll(Me, Asc(eventArgs.KeyChar), txtPrintOpening, "YES,NO")
    End Sub

    Private Sub txtPrintTrans_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPrintTrans.KeyPress
        ChangeTextForAll(Me, Asc(eventArgs.KeyChar), txtPrintTrans, "YES,NO")
    End Sub

    Private Sub txtPrintClosing_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPrintClosing.KeyPress
        ChangeTextForAll(Me, Asc(eventArgs.KeyChar), txtPrintClosing, "YES,NO")
    End Sub

    ''' <summary>
    ''' The balance box offers different choices from the three YES/NO boxes.
    ''' </summary>
    Private Sub txtBalance_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtBalance.KeyPress
        ChangeTextForAll(Me, Asc(eventArgs.KeyChar), txtBalance, "BALANCE ONLY,ALL")
    End Sub
End Class
