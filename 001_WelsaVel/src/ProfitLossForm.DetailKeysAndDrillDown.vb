' Handles keys and row changes in the detail grid of the profit and loss drill-down. arrnoPL is
' the current depth and ordnoArrayPL holds the ordno of each level entered. Enter pushes a level
' before calling a loader, and Escape pops one. When a level loads no rows, the code falls back to
' the parent name held in lblUnder. KeyUp refills the summary labels from the current row, and
' this includes lblUnder, which the Enter fallback reads.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class ProfitLossForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region 
    Private Sub DGV_Detail_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV_Detail.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        ' Runs for every key, before the Escape and Enter checks below.
        JetLoad_KeyDown(KeyCode, eventSender, Me)
        ' 27 is the Escape key code.
        If KeyCode = 27 Then
            ' Deeper than one level, Escape pops one level and reloads that group's rows. At depth
            ' 1 or less it resets to zero, rebuilds the top-level grid and moves focus to DGV_GP.
            If arrnoPL > 1 Then
                arrnoPL = arrnoPL - 1
                Call Load_GroupDetails()
                If (DGV_Detail.Rows.Count > 0) Then
                    align_Group()
                    DGV_Detail.Focus()
                End If
            Else
                arrnoPL = 0
                align_PL()
                Call DGV_profit_Column_Create()
                Call load_accountGroupList()
                DGV_GP.Focus()
            End If
        End If
        If KeyCode = System.Windows.Forms.Keys.Return Then

            ' The row's "type" cell picks the branch: group, ledger with grp "C5", closing, or any
            ' other row.
            If Trim(eventSender.item("type", eventSender.currentrow.indeX).Value) = "group" Then
                checkloadgroup_profit = Trim(eventSender.item("name", eventSender.currentrow.indeX).Value)

                ' Depth rises before the ordno is stored, so the first drill from depth 0 fills
                ' ordnoArrayPL(1). Escape at depth 1 then returns to the top grid.
                arrnoPL = arrnoPL + 1
                ordnoArrayPL(arrnoPL) = Trim(eventSender.item("ordno", eventSender.currentrow.indeX).Value)
                Call Load_GroupDetails()

                If (DGV_Detail.Rows.Count > 0) Then
                    align_Group()
                    DGV_Detail.Focus()
                Else
                    ' The group loaded no rows, so the code restores the parent name from
                    ' lblUnder, drops the depth just added and reloads the parent. This avoids
                    ' leaving an empty grid.
                    checkloadgroup_profit = Trim(lblUnder.Text)
                    arrnoPL = arrnoPL - 1
                    Call Load_GroupDetails()
                    align_Group()
                    DGV_Detail.Focus()
                End If

            ElseIf Trim(eventSender.item("type", eventSender.currentrow.indeX).Value) = "ledger" And Trim(eventSender.item("grp", eventSender.currentrow.indeX).Value) = "C5" Then


                checkloadgroup_profit = Trim(eventSender.item("name", eventSender.currentrow.indeX).Value)
                arrnoPL = arrnoPL + 1
                ordnoArrayPL(arrnoPL) = Trim(eventSender.item("ordno", eventSender.currentrow.indeX).Value)

                ' The loader gets the row's ordno directly rather than reading it from the stack.
                Call Load_StockInHand(trim(eventSender.item("ordno", eventSender.currentrow.indeX).Value))

                If (DGV_Detail.Rows.Count > 0) Then
                    align_Stock()
                    DGV_Detail.Focus()
                Else
                    ' Same fallback as the empty-group case: step back and reload the parent
                    ' group.
                    checkloadgroup_profit = Trim(lblUnder.Text)
                    arrnoPL = arrnoPL - 1
                    Call Load_GroupDetails()
                    align_Group()
                    DGV_Detail.Focus()
                End If

            ElseIf Trim(eventSender.item("type", eventSender.currentrow.indeX).Value) = "closing" Then

                ' The grid is disabled while the closing value is edited in txtClosingStock, shown
                ' with two decimals.
                DGV_Detail.Enabled = False
                txtClosingStock.Text = Format(Val(DGV_Detail.Item("closing", DGV_Detail.CurrentRow.Index).Value), "0.00")

                txtClosingStock.Visible = True : txtClosingStock.Focus()
                eventArgs.Handled = True

            Else

                ' Any other row opens a period-selection window for its ledger. This form is
                ' disabled, and the new window is told to return focus to DGV_Detail.
                ledgermodule.Single_ledgerid = DGV_Detail.Item("ordno", DGV_Detail.CurrentRow.Index).Value

                Me.Enabled = False
                ' spIndex and IndexShadow are incremented before use, so each new window and its
                ' shadow get the next array slot.
                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = "ledger"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = DGV_Detail
                newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                newSelectPeriodForm(spIndex).myLedgerLoadAs = "ProfitLossForm"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                ' The period defaults from the financial year start to the last accounts
                ' transaction date, and Check_Dates runs after both are set.
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).Check_Dates()

            End If

            ' Zeroing the code after any Enter branch lets the next check mark the key as handled.
            KeyCode = 0
        End If

        If KeyCode = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub List1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
    End Sub
    Private Sub DGV_Detail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV_Detail.KeyPress
        ' Passes the typed character's code to the shared key-press handler.
        JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)
    End Sub
    Private Sub DGV_Detail_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV_Detail.KeyUp
        ' With no current row, CurrentRow is Nothing, so each following line fails and is skipped.
        On Error Resume Next
        ' Setting.Deci sets the decimal places. With Deci = 2 the format is "0.00", so 1234.5
        ' shows as "1234.50" followed by the optp value.
        lblOpening.Text = Format(DGV_Detail.Item("op", DGV_Detail.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci)) & " " & DGV_Detail.Item("optp", DGV_Detail.CurrentRow.Index).Value

        lblDebit.Text = Format(DGV_Detail.Item("db", DGV_Detail.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci)) & "   "
        lblCredit.Text = Format(DGV_Detail.Item("cd", DGV_Detail.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci)) & "   "
        lblBalance.Text = Format(DGV_Detail.Item("bl", DGV_Detail.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci)) & " " & DGV_Detail.Item("bltp", DGV_Detail.CurrentRow.Index).Value
        ' The Enter fallbacks read this label back as the parent group name.
        lblUnder.Text = DGV_Detail.Item("parnam", DGV_Detail.CurrentRow.Index).Value
        ' Places the closing text box over the current row at 28 pixels per row. For example, row
        ' 5 with row 2 first displayed gives DGV_Detail.Top + 84.
        txtClosingStock.Top = DGV_Detail.Top + (DGV_Detail.CurrentRow.Index - DGV_Detail.FirstDisplayedScrollingRowIndex) * 28
        txtClosingStock.Left = panelCredit.Left
    End Sub

    Private Sub getundergroup()
    End Sub
    Private Sub getdetail()
    End Sub
    Private Sub getDiffInOpening()
    End Sub
End Class
