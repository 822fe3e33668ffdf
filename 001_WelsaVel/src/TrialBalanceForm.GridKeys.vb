' Handles keyboard input and focus for a trial balance screen with two grids. DGV_Trial shows the
' top-level balance, and DGV shows a drill-down into account groups. Enter on a group row pushes
' its ordno onto ordnoArrayTB at index arrnoTB and shows DGV. Escape in DGV pops that stack until
' level 0 brings DGV_Trial back. F4 cycles each grid's detail level (ALTkey or ALTkey2) through 0,
' 1 and 2. Typing in DGV_Trial builds a search prefix in lblSearch and jumps to the first matching
' glname.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by both grids through late-bound sender. It sets the highlighted selection colours,
    ''' and the status-bar key hint appears only for DGV_Trial.
    ''' </summary>
    Private Sub DGv_Enter(sender As Object, e As EventArgs) Handles DGV_Trial.Enter, DGV.Enter
        If sender.Name = "DGV_Trial" Then
            MainMdi.ssCommand.Text = "F4 - Expaned,  F10 - Filter,  Ctrl+P - Print AND Export"
        End If
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
    End Sub


    ''' <summary>
    ''' Restores the base selection colours, so only the focused grid shows a highlighted selection.
    ''' </summary>
    Private Sub DGv_Leave(sender As Object, e As EventArgs) Handles DGV_Trial.Leave, DGV.Leave
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub

    Private Sub DGV_Trial_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Trial.KeyDown
        Dim KeyCode As Short = e.KeyCode
        ' KeyData divided by &H10000 leaves the modifier bits. Shift+Enter (&H1000D) gives 1, so
        ' Shift = 0 means no Shift, Ctrl or Alt is held.
        Dim Shift As Short = e.KeyData \ &H10000
        Dim bk As Object
        ' Runtime errors, such as a missing CurrentRow on an empty grid, are skipped and execution
        ' continues.
        On Error Resume Next
        bk = 0
        JetLoad_KeyDown(KeyCode, DGV_Trial, Me)
        ' These are the Up, Down, PageDown, PageUp, Home and End key codes. They get only the
        ' JetLoad_KeyDown handling above.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 34 Or KeyCode = 33 Or KeyCode = 36 Or KeyCode = 35 Then
            Exit Sub
        End If
        lindex = DGV.CurrentRow.Index
        ' Escape closes this form only when the top of the drill-down stack holds "trailbalance".
        ' It then returns focus to mainform.
        If KeyCode = 27 Then
            If ordnoArrayTB(arrnoTB) = "trailbalance" Then
                newTrialBalanceForm(tbInd).Close()
                tbInd -= 1

                Call loadframe()

                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

            End If
        ElseIf KeyCode = 13 And Shift = 0 Then
            ' Group rows drill down into DGV. Any other row is treated as a ledger and opens date
            ' selection.
            If DGV_Trial.Item("typ", DGV_Trial.CurrentRow.Index).Value = "groups" Then

                arrnoTB += 1
                ordnoArrayTB(arrnoTB) = DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value
                DGV_Design()
                TrialBalance_WithDetail(ALTkey, DGV)
                myPos = DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value
                ' When a group has no subgroups or ledgers, the push is undone and myPos returns
                ' to "trial", so the top grid stays active.
                If DGV.Rows.Count = 0 Then
                    MsgBox("Subgroup and Ledgers not found")
                    arrnoTB -= 1
                    DGV_Trial.Visible = True
                    DGV_Trial.Focus()
                    myPos = "trial"
                Else
                    DGV_Trial.Visible = False
                    DGV.Visible = True
                    DGV.Focus()
                End If
            Else
                ' Disables the grid while the Shadow("select") date panel takes input.
                Single_ledgerid = DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value
                DGV_Trial.Enabled = False
                Shadow("select")
                txtDateFrom.Focus()
            End If
        End If

        ' Cycles ALTkey 0 to 1 to 2 and back to 0. Only the step to 1 redesigns the grid, and the
        ' step back to 0 reloads the plain balance through Load_TrialBalance.
        If e.KeyCode = Keys.F4 Then
            If ALTkey = 0 Then
                ALTkey = 1
                DGV_Trial_Design()
                TrialBalance_WithDetail(ALTkey, DGV_Trial)
            ElseIf ALTkey = 1 Then
                ALTkey = 2
                TrialBalance_WithDetail(ALTkey, DGV_Trial)
            Else
                ALTkey = 0
                Load_TrialBalance()
            End If
            DGV_Trial.Focus()
        ElseIf e.KeyCode = Keys.F10 Then
            Shadow("filt")
            DGV_Trial.Enabled = False
            txtFiltFrom.Focus()
        End If
        ' Marks every key that reaches here as handled, so the grid's own behaviour, such as Enter
        ' moving down a row, is suppressed.
        e.Handled = True
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown


        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        On Error Resume Next

        Dim myStatus As String = String.Empty
        Dim selectedDs As New DataSet
        Dim bk As Object

        bk = 0

        JetLoad_KeyDown(KeyCode, sender, Me)
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 34 Or KeyCode = 33 Or KeyCode = 36 Or KeyCode = 35 Then
            Exit Sub
        End If
        ' DGV can be empty after a drill-down, so the row index is read only when rows exist.
        If DGV.Rows.Count > 0 Then
            lindex = DGV.CurrentRow.Index
        End If


        If KeyCode = 27 Then
            ' Escape pops one drill-down level. At level 0 the top grid is rebuilt with ALTkey and
            ' DGV is hidden.
            arrnoTB -= 1

            If arrnoTB = 0 Then
                ALTkey2 = 0
                myPos = "trial"
                DGV_Trial_Design()
                FillDgv()
                TrialBalance_WithDetail(ALTkey, DGV_Trial)
                DGV.Visible = False
                DGV_Trial.Visible = True
                DGV_Trial.Focus()
            Else
                DGV_Design()
                ' A nonzero ALTkey2 chosen in this grid takes precedence over the top grid's
                ' ALTkey.
                If ALTkey2 > 0 Then
                    TrialBalance_WithDetail(ALTkey2, DGV)
                Else
                    TrialBalance_WithDetail(ALTkey, DGV)
                End If
                DGV.Focus()
            End If
        ElseIf KeyCode = 13 And Shift = 0 Then

            If DGV.Item("typ", DGV.CurrentRow.Index).Value = "groups" Then
                arrnoTB += 1
                ordnoArrayTB(arrnoTB) = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                ' If the pushed group loads no rows, the push is undone, the previous list is
                ' reloaded and row lindex, saved before handling, is reselected.
                load_accountGroupList()
                If DGV.Rows.Count > 0 Then
                    DGV.Focus()
                Else
                    MsgBox("Subgroup and Ledgers not found")
                    arrnoTB -= 1
                    load_accountGroupList()
                    DGV.CurrentCell = DGV.Rows(lindex).Cells("glname")
                    DGV.Focus()
                End If
            Else

                ' A row with an empty glname is treated as no selection.
                If DGV.Item("glname", DGV.CurrentRow.Index).Value = "" Then
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                Else
                    Single_ledgerid = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                    ' Disables this form and opens a new Selectperiodform at spIndex with a
                    ' ShadowForm aligned to it. It passes this form and DGV as meCallFrom and
                    ' meFocusTo, copies the filter dates and then runs Check_Dates.
                    Me.Enabled = False
                    spIndex += 1
                    newSelectPeriodForm(spIndex) = New Selectperiodform
                    newSelectPeriodForm(spIndex).myWork = "ledger"
                    newSelectPeriodForm(spIndex).meCallFrom = Me
                    newSelectPeriodForm(spIndex).meFocusTo = DGV
                    newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                    newSelectPeriodForm(spIndex).myLedgerLoadAs = "TrialBalanceForm"

                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))

                    newSelectPeriodForm(spIndex).txtDateFrom.Text = txtFiltFrom.Text
                    newSelectPeriodForm(spIndex).txtDateTo.Text = txtFiltTo.Text
                    newSelectPeriodForm(spIndex).Check_Dates()
                End If

            End If
        End If
        ' Same three-step cycle as the top grid, using ALTkey2. Level 0 is restored through
        ' load_accountGroupList.
        If e.KeyCode = Keys.F4 Then
            If ALTkey2 = 0 Then
                ALTkey2 = 1
                TrialBalance_WithDetail(ALTkey2, DGV)
            ElseIf ALTkey2 = 1 Then
                ALTkey2 = 2
                TrialBalance_WithDetail(ALTkey2, DGV)
            Else
                ALTkey2 = 0
                load_accountGroupList()
            End If
            DGV.Focus()
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A second handler for DGV_Trial.KeyDown. Shift+Enter gives Shift = 1 there, so that handler
    ''' skips Enter. Here it toggles inline expansion of rows whose canExpanded is "YES": children
    ''' are inserted when expanded is "NO" and removed otherwise.
    ''' </summary>
    Private Sub DGV_TRIAL_KeyDown1(sender As Object, e As KeyEventArgs) Handles DGV_Trial.KeyDown
        If e.KeyCode = Keys.Enter And e.Modifiers = Keys.Shift Then
            If DGV_Trial.Item("canExpanded", DGV_Trial.CurrentRow.Index).Value = "YES" Then
                If DGV_Trial.Item("expanded", DGV_Trial.CurrentRow.Index).Value = "NO" Then
                    InsertRow(DGV_Trial, DGV_Trial.Rows(DGV_Trial.CurrentRow.Index))
                Else
                    InsertedRow_Remove()
                End If
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Type-to-search over glname, using an uppercase prefix kept in lblSearch.
    ''' </summary>
    Private Sub DGV_Trial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_Trial.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim mfound As Object
        Dim sLen As Object
        Dim txtLen As Short
        mfound = 0

        JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        ' Character 16 is what Ctrl+P produces, and it triggers the print/export button.
        If Asc(e.KeyChar) = 16 Then
            pbPrint_Click(Me.pbPrint, New System.EventArgs())
        End If
        ' Ctrl+P, Enter and Escape leave the search prefix untouched.
        If KeyAscii = 16 Then
        ElseIf KeyAscii = 13 Or KeyAscii = 27 Then
        Else
            ' Backspace drops the last prefix character, and an empty prefix stays empty.
            If KeyAscii = 8 Then
                txtLen = Len(lblSearch.Text)
                If txtLen > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, txtLen - 1)
                End If
            ElseIf KeyAscii = 27 Or KeyAscii = 13 Or _
                   KeyAscii = 37 Or KeyAscii = 39 Or _
                   KeyAscii = 18 Or KeyAscii = 92 Or KeyAscii = 91 Or _
                   KeyAscii = 35 Or KeyAscii = 36 Then
                ' Do Nothing
            Else
                ' Typed characters are appended in upper case, so typing "c" then "a" gives "CA".
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If


            ' Resets the colour of every row that does not match the current prefix. With an empty
            ' prefix, all rows are reset.
            For I As Integer = 0 To sender.Rows.Count - 1
                sLen = Len(Trim(lblSearch.Text))
                With sender
                    If Not (Microsoft.VisualBasic.Left(.Item("glname", I).Value, sLen) = Trim(lblSearch.Text) _
                    And sLen > 0) Then
                        .Rows(I).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
                    End If
                End With
            Next
            If KeyAscii = 27 Or KeyAscii = 13 Or _
                   KeyAscii = 37 Or KeyAscii = 39 Or _
                   KeyAscii = 18 Or KeyAscii = 92 Or KeyAscii = 91 Or _
                   KeyAscii = 35 Or KeyAscii = 36 Then Exit Sub

            sLen = Len(Trim(lblSearch.Text))
            ' Selects the first matching row and scrolls it about five rows below the top: I = 12
            ' shows row 7 first, while I = 3 shows row 0. All matching rows are coloured. An empty
            ' prefix matches row 0 in the first test, so row 0 becomes current.
            For I As Integer = 0 To sender.Rows.Count - 1
                With sender
                    If Microsoft.VisualBasic.Left(.Item("glname", I).Value, sLen) = Trim(lblSearch.Text) _
                    And mfound = 0 Then
                        .Rows(I).Selected = True
                        .CurrentCell = .Rows(I).Cells("glname")

                        .FirstDisplayedScrollingRowIndex = IIf(I > 5, I - 5, 0)
                        .Rows(I).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                        mfound = 1
                    End If
                    If Microsoft.VisualBasic.Left(.Item("glname", I).Value, sLen) = Trim(lblSearch.Text) _
                    And sLen > 0 Then
                        .Rows(I).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                    End If
                End With
            Next
            ' On no match, the last typed character is removed, so the prefix falls back to the
            ' last one that matched.
            If mfound <> 1 And sLen > 0 Then
                MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                txtLen = Len(lblSearch.Text)
                If txtLen > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, txtLen - 1)
                End If
            End If
        End If
    End Sub


End Class
