' Keyboard and mouse handling for the ledger grid on the opening-balance form, plus the helpers it
' relies on. DGV_KeyDown maps Enter and the function keys to actions on the current row: editing
' the opening balance, opening the ledger or student editor, choosing a ledger period, showing
' outstanding bills, listing groups and toggling the balance filter. DGV_KeyPress provides
' type-ahead search on the lname column, ticks rows in the check column and detects two key
' sequences, one for the print panel and one for saving. Both handlers share form-level state
' (MyLedgerId, MyLed_Index, AllLedgerIDX, KeyPrint, KeySave and the lblSearch text), so an action
' can read what an earlier key left behind. Shadow centres an overlay panel above an offset shadow
' panel, and OutStanding_Detail loads the pending rows for MyLedgerId before handing them to
' Load_OutStanding.
Imports System.Data.OleDb

Partial Friend Class ledgeropeningbalanceform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(sender As Object, EventArgs As KeyEventArgs) Handles DGV.KeyDown
        ' Converts the key to its numeric Keys value so it can be compared with plain codes as
        ' well as Keys members in the tests below.
        Dim KeyCode As Short = CShort(EventArgs.KeyCode)
        ' Runs for every key, before any handling in this form.
        JetLoadModule.JetLoad_KeyDown(KeyCode, DGV, Me)

        ' Up, Down, PageDown and PageUp return here without setting Handled, so the grid keeps its
        ' own row navigation.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 34 Or KeyCode = 33 Then
            Exit Sub
        End If

        ' Most keys below read the current row. MyLed_Index is only set when the grid has one.
        If DGV.CurrentRow IsNot Nothing Then MyLed_Index = DGV.CurrentRow.Index
        Select Case KeyCode
            Case Keys.Escape
                Close()
                mainform.Enabled = True
                mainform.Activate()
                loadframe()

            ' Users whose LedgerOpening right is "N" or "H" see the blocking message form and
            ' cannot edit. Everyone else gets the opening panel filled from the current row, and
            ' the grid stays disabled while it is open.
            Case Keys.Enter
                lblSearch.Text = String.Empty
                If UserPower.MasterMenu.LedgerOpening = "N" Or UserPower.MasterMenu.LedgerOpening = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    DGV.Enabled = False
                    MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                    ' The format string has Setting.Deci zeros after the point. With Deci = 2 it
                    ' is "0.00", so a stored 1500 shows as "1500.00".
                    txtOpening.Text = Format(Val(DGV.Item("opening", DGV.CurrentRow.Index).Value), "0." + New String("0", CInt(Setting.Deci)))
                    txtOpType.Text = DGV.Item("optype", DGV.CurrentRow.Index).Value
                    lblOpeningHed.Text = "Opening for : " & DGV.Item("lname", DGV.CurrentRow.Index).Value & " " & DGV.Item("city", DGV.CurrentRow.Index).Value
                    myAcGrId = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                    myLedgerBalMethod = DGV.Item("ref", DGV.CurrentRow.Index).Value
                    Label9.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                    MyLed_Index = DGV.CurrentRow.Index

                    Shadow("opening")

                    txtOpening.Focus()
                    lblSearch.Text = ""
                    EventArgs.Handled = True
                End If
            ' A ledger is sent to an editor only when neither the scode nor the tcode lookup in
            ' SupportAll returns True. Otherwise the user is told to change it through sale or
            ' purchase.
            Case Keys.F3
                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                Dim searchRes As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                If searchRes = False Then
                    searchRes = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                End If
                If searchRes = False Then
                    ' Student rows open a new admission form in edit mode. Each one goes in the
                    ' next slot of newStudAdmForm, so stdIndex grows by one every time.
                    If DGV.Item("coltype", DGV.CurrentRow.Index).Value = "Student" Then
                        Me.Enabled = False

                        stdIndex += 1
                        newStudAdmForm(stdIndex) = New newadmissionform
                        newStudAdmForm(stdIndex).meLoadAs = "edit"
                        newStudAdmForm(stdIndex).meLoadFrom = Me.Name
                        newStudAdmForm(stdIndex).myStudId = DGV.Item("id", DGV.CurrentRow.Index).Value
                        newStudAdmForm(stdIndex).myScholar = DGV.Item("scode", DGV.CurrentRow.Index).Value
                        newStudAdmForm(stdIndex).Show()

                        newStudAdmForm(stdIndex).Fill_Form_ForModify()
                        newStudAdmForm(stdIndex).txtSName.Focus()
                    Else
                        ' Any other row type reuses the single addledgerform over ShadowForm1 and
                        ' loads it by ledger id.
                        ShadowForm1.Close()
                        ShadowForm1.Show()
                        addledgerform.meLoadAs = Me.Name
                        ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.Refresh()
                        addledgerform.Load_LedgerDetail(MyLedgerId)
                        Me.Enabled = False
                        addledgerform.txtLName.Focus()
                    End If
                Else
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.lblMsg1.Text = "You Can't Modify Here"
                    StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If

            ' The LedgerView right is checked first and an empty grid second. The period form
            ' opens only when a row is there to read.
            Case Keys.F4
                If UserPower.LedgerView = "N" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                ElseIf DGV.Rows.Count = 0 Then
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                Else
                    lblSearch.Text = ""
                    EventArgs.Handled = True
                    AllLedgerIDX = DGV.CurrentRow.Index
                    Single_ledgerid = DGV.Item("id", DGV.CurrentRow.Index).Value
                    Me.Enabled = False

                    ' Every F4 creates a new period form and a new shadow form in the next array
                    ' slots, so spIndex and IndexShadow only increase.
                    spIndex += 1
                    newSelectPeriodForm(spIndex) = New Selectperiodform
                    newSelectPeriodForm(spIndex).myWork = "ledger"
                    newSelectPeriodForm(spIndex).meCallFrom = Me
                    newSelectPeriodForm(spIndex).meFocusTo = DGV
                    newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                    newSelectPeriodForm(spIndex).myLedgerLoadAs = "LedgerOpening"

                    IndexShadow += 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))

                    ' The default period runs from the start of the financial year to the last
                    ' accounts transaction date. Check_Dates is called after both boxes are
                    ' filled.
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).Check_Dates()
                End If
            Case Keys.F6
                OutIndex += 1
                newOutStandingForm(OutIndex) = New OutStandingForm

                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' The party id is wrapped in single quotes because the outstanding form takes a
                ' quoted list. A single id gives a list with one entry.
                newOutStandingForm(OutIndex).myPartyCodeList = "'" & MyLedgerId & "'"
                newOutStandingForm(OutIndex).meLoadAs = "single"
                newOutStandingForm(OutIndex).meLoadFrom = Me
                newOutStandingForm(OutIndex).meFocusTo = DGV
                newOutStandingForm(OutIndex).Show()
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).DGV.Focus()

            Case Keys.F9
                AllLedgerIDX = DGV.CurrentRow.Index
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                AcGroupListSimpleForm.meLoadFrom = Me.Name
                AcGroupListSimpleForm.meLoadAs = "multiselect"
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
                ' The group list opens in multiselect mode and is already searched by the current
                ' row's group name.
                AcGroupListSimpleForm.lblSearch.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                AcGroupListSimpleForm.DirectSearch()
                AcGroupListSimpleForm.DGV.Focus()
            Case Keys.F10
                ' Any value other than "all" switches to "all", so the filter toggles between the
                ' two values and the list is reloaded each time.
                If myBal = "all" Then myBal = "balonly" Else myBal = "all"
                load_ledgerList()
                EventArgs.Handled = True
        End Select

        ' Builds the print chord. Alt (18) starts the sum, and the key after it is added while the
        ' total is still 18. Alt then P gives 18 + 80 = 98, which opens the print panel and resets
        ' the sum.
        If KeyCode = 18 Or KeyPrint = 18 Then
            KeyPrint = CInt(KeyPrint + KeyCode)
            If KeyPrint = 98 Then
                DGV.Enabled = False
                lblHedPrint.Text = "Print Options"
                btnView.Visible = True
                btnView.Left = 58
                btnPrint.Left = 187
                btnPrint.Text = "Print"
                btnQuit.Left = 316

                Shadow("print")
                txtGroupWise.Focus()
                KeyPrint = 0
            End If
        End If

        ' End (35) and Home (36) jump to the last or first row and put the current cell on lname.
        If KeyCode <> 13 And KeyCode <> 27 Then
            If KeyCode = 35 Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            End If

            If KeyCode = 36 Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If
        End If

        ' Every key that reaches this point is marked handled, including keys no case above
        ' matches.
        EventArgs.Handled = True
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Works on character codes, so control characters from Ctrl combinations arrive as small
        ' numbers here.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        JetLoadModule.JetLoad_KeyPress(KeyAscii, DGV, Me)

        Dim index As Integer
        Dim temp As Object
        Dim rtnIndex As Object = 0

        ' The listed control codes, the *, +, - and / signs, and a space while the search text is
        ' empty all skip the search, because they are used as commands further down.
        If Not (KeyAscii = 16 Or KeyAscii = 19 Or KeyAscii = 1 Or KeyAscii = 22 _
            Or KeyAscii = 5 Or KeyAscii = 42 Or KeyAscii = 43 Or KeyAscii = 45 Or KeyAscii = 47 _
            Or (KeyAscii = Keys.Space And lblSearch.Text.Trim.Length = 0)) Then

            If KeyAscii <> 13 And KeyAscii <> 27 Then
                Dim temp1 As Short

                ' Backspace removes the last search character. Since its code is not in the skip
                ' list below, the search then runs again on the shorter text.
                If KeyAscii = Keys.Back Then
                    'Select Case Backspace
                    temp1 = CShort(Len(lblSearch.Text))

                    If temp1 > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, temp1 - 1)
                    End If
                Else
                    If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And
                       KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> Keys.Home And KeyAscii <> Keys.End Then
                        ' Search text is kept in upper case and is matched against the start of
                        ' lname.
                        lblSearch.Text = UCase(lblSearch.Text + Chr(KeyAscii))
                    End If
                End If

                ' First pass: every row that no longer matches the prefix goes back to the normal
                ' fore colour.
                For index = 0 To DGV.Rows.Count - 1
                    temp = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV.Item("lname", index).Value, temp) = Trim(lblSearch.Text) And temp > 0) Then
                        DGV.Rows(index).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next

                If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And
                       KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> Keys.Home And KeyAscii <> Keys.End Then
                    temp = Len(Trim(lblSearch.Text))
                    For index = 0 To DGV.Rows.Count - 1 Step 1
                        ' Second pass: the first matching row becomes the current row, and every
                        ' matching row is highlighted. When the search text is empty, Left(…, 0)
                        ' equals "", so row 0 is selected.
                        If Microsoft.VisualBasic.Left(DGV.Item("lname", index).Value, temp) = Trim(lblSearch.Text) And rtnIndex = 0 Then
                            DGV.Rows(index).Selected = True
                            DGV.CurrentCell = DGV.Rows(index).Cells("lname")
                            ' The match is kept five rows below the top of the view. For example,
                            ' a match at row 12 makes row 7 the first row shown, and matches in
                            ' rows 0 to 5 leave row 0 at the top.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(index > 5, index - 5, 0)
                            DGV.Rows(index).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            rtnIndex = 1
                        End If
                        If Microsoft.VisualBasic.Left(DGV.Item("lname", index).Value, temp) = Trim(lblSearch.Text) And temp > 0 Then
                            DGV.Rows(index).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        End If
                    Next

                    ' When nothing matches, the message appears and the last typed character is
                    ' removed, so the search text returns to a prefix that did match.
                    If rtnIndex <> 1 And temp > 0 Then
                        MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical, "Not Found")
                        'Select Case Backspace
                        temp1 = CShort(Len(lblSearch.Text))

                        If temp1 > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, temp1 - 1)
                        End If
                    End If
                End If

            End If
        End If

        ' Code 16 runs the same handler as the print picture box.
        If KeyAscii = 16 Then
            pbPrint_Click(pbPrint, New EventArgs)
        End If

        ' KeySave adds up the character codes of a sequence that starts with 19. When the total is
        ' exactly 47, it resets and asks before AskForAutoSave_OutStanding runs.
        If KeyAscii = 19 Or KeySave = 19 Or KeySave = 20 Or KeySave = 42 Then
            KeySave = CInt(KeySave + KeyAscii)
            If KeySave = 47 Then
                KeySave = 0
                reply = MsgBox("Save All", MsgBoxStyle.YesNo)
                If reply = MsgBoxResult.Yes Then
                    AskForAutoSave_OutStanding()
                End If
            End If
        End If

        ' + ticks the current row, - unticks it, and a space toggles it while the search text is
        ' empty. Each then moves to the next row's check cell, except on the last row.
        If KeyAscii = 43 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        If KeyAscii = 45 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' This shares the space condition used in the skip test above, so a space never reaches
        ' the search while this toggle applies.
        If KeyAscii = Keys.Space And lblSearch.Text.Trim.Length = 0 Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' * ticks every row and / clears every row. Both exit at once, so no later step runs for
        ' them.
        If KeyAscii = 42 Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = True
            Next
            Exit Sub
        End If
        If KeyAscii = 47 Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' When focus leaves, the selection takes the form's back colour, so the selected row no longer
    ''' looks highlighted. DGV_Enter restores the highlight colours.
    ''' </summary>
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseFore
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorSelectedFore
    End Sub


    ''' <summary>
    ''' Fills the address, contact, phone and group labels for the current row, and the counts of
    ''' rows above and below the visible area.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Each statement that fails, for example when there is no current row, is skipped and the
        ' next one still runs.
        On Error Resume Next
        ' Appending "" turns an empty cell value into an empty string before it is assigned.
        lblAdd1.Text = DGV.Item("add", DGV.CurrentRow.Index).Value & ""
        lblAdd2.Text = DGV.Item("add1", DGV.CurrentRow.Index).Value & " " & DGV.Item("add2", DGV.CurrentRow.Index).Value & ""
        lblContact.Text = DGV.Item("confir", DGV.CurrentRow.Index).Value & ""
        lblPhone.Text = DGV.Item("phone", DGV.CurrentRow.Index).Value & " " & DGV.Item("phone1", DGV.CurrentRow.Index).Value & " " & DGV.Item("mobile", DGV.CurrentRow.Index).Value & " " & DGV.Item("office", DGV.CurrentRow.Index).Value & " " & DGV.Item("office1", DGV.CurrentRow.Index).Value
        lblGroup.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value & ""
        lblTop.Text = "More " & DGV.FirstDisplayedScrollingRowIndex
        ' Counts the rows below the visible area. With 50 rows, the first shown at 10 and 20
        ' visible, the label reads "More 20".
        lblBott.Text = "More " & DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True))
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Scrolls by the system wheel setting. With the top row at 10 and 3 lines per notch, one notch
    ''' down makes row 13 the top row, capped at the last row, and one notch up makes it 7, but
    ''' never below 0.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        Dim topRow As Integer
        Dim numLines As Integer
        Dim delta As Integer

        topRow = DGV.FirstDisplayedScrollingRowIndex
        numLines = SystemInformation.MouseWheelScrollLines
        delta = e.Delta
        ' Only a delta of exactly 120 or -120 scrolls. Other deltas leave the top row unchanged
        ' but still run the steps below.
        Select Case delta
            Case -120
                ' Scroll down
                DGV.FirstDisplayedScrollingRowIndex = System.Math.Min(DGV.Rows.Count - 1, topRow + numLines)
            Case 120
                ' Scroll up
                DGV.FirstDisplayedScrollingRowIndex = System.Math.Max(0, topRow - numLines)
        End Select
        ' The current cell follows the new top row, and the detail labels are refreshed by calling
        ' DGV_SelectionChanged directly.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Shows one of four panels, chosen by name: opening, print, out or ledger. Any other name does
    ''' nothing.
    ''' </summary>
    Private Sub Shadow(ByVal pnl As String)

        If pnl = "opening" Then
            ' Centres the panel on the form. For a form 600 high and a panel 300 high, the panel's
            ' Top is 150.
            panelOpening.Top = (Me.Height - panelOpening.Height) / 2
            panelOpening.Left = (Me.Width - panelOpening.Width) / 2

            panelShadow.Width = panelOpening.Width
            panelShadow.Height = panelOpening.Height
            ' The shadow panel matches the panel's size and sits 15 pixels lower and further
            ' right, so the example shadow's Top is 165. BringToFront then keeps the real panel
            ' above it.
            panelShadow.Top = (Me.Height - panelOpening.Height) / 2 + 15
            panelShadow.Left = (Me.Width - panelOpening.Width) / 2 + 15

            panelOpening.Visible = True
            panelShadow.Visible = True

            panelOpening.BringToFront()
        ElseIf pnl = "print" Then
            panelPrint.Top = (Me.Height - panelPrint.Height) / 2
            panelPrint.Left = (Me.Width - panelPrint.Width) / 2

            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Top = (Me.Height - panelPrint.Height) / 2 + 15
            panelShadow.Left = (Me.Width - panelPrint.Width) / 2 + 15

            panelPrint.Visible = True
            panelShadow.Visible = True
            panelPrint.BringToFront()
        ElseIf pnl = "out" Then
            panelOutStanding.Top = (Me.Height - panelOutStanding.Height) / 2
            panelOutStanding.Left = (Me.Width - panelOutStanding.Width) / 2

            panelShadow.Width = panelOutStanding.Width
            panelShadow.Height = panelOutStanding.Height
            panelShadow.Top = (Me.Height - panelOutStanding.Height) / 2 + 15
            panelShadow.Left = (Me.Width - panelOutStanding.Width) / 2 + 15

            panelOutStanding.Visible = True
            panelShadow.Visible = True
            panelOutStanding.BringToFront()
        ElseIf pnl = "ledger" Then
            panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
            panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2

            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Top = (Me.Height - panelSelectPeriod.Height) / 2 + 15
            panelShadow.Left = (Me.Width - panelSelectPeriod.Width) / 2 + 15

            panelSelectPeriod.Visible = True
            panelShadow.Visible = True
            panelSelectPeriod.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Loads every pending row of type 'O' for the ledger in MyLedgerId into myDt, then lets
    ''' Load_OutStanding read it. rowIndex is reset to 0 first.
    ''' </summary>
    Private Sub OutStanding_Detail()
        rowIndex = 0
        Dim openCon As OleDbConnection = New OleDbConnection
        Dim sql As String

        openCon.ConnectionString = connectionString
        openCon.Open()

        Dim openCmd As OleDbCommand = New OleDbCommand
        openCmd.Connection = openCon

        ' Rows are ordered by year, month and day of ddate, then by vcn, so they come out by
        ' calendar date.
        sql = "select * from pendings where ord=? and invType='O'  order by year(ddate),month(ddate),day(ddate),vcn"
        openCmd.CommandText = sql
        ' OleDb binds ? placeholders by position, not by name, so this must be the only parameter
        ' and stay first. A Nothing id is sent as "".
        openCmd.Parameters.AddWithValue("@ord", If(MyLedgerId, ""))
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(openCmd)

        ' A new table replaces myDt on each call, so earlier rows are discarded.
        myDt = New DataTable()
        da.Fill(myDt)
        openCon.Close()

        ' The connection is closed before this call, so Load_OutStanding works only from myDt.
        Load_OutStanding()

    End Sub

End Class
