' Handles the keys pressed on the student grid of this list form. One handler branches on the key.
' Escape returns to the main form. Delete checks the user's rights and any linked vouchers before
' showing a confirmation panel. F3/Enter and F2 open admission forms, F5 cycles the search column,
' and F7 to F9 open selection lists behind a shadow form. F10 shows a filter panel. Each child
' form goes into a shared array slot that is numbered by a counter, and that counter is raised
' before each use. JetLoad_KeyDown runs first for every key.
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared after every F5 change, so typed search text never carries over into the newly chosen
    ''' column.
    ''' </summary>
    Public WithEvents lblSearch As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the prompt naming the column being searched, and F5 rewrites it to match the new mode.
    ''' </summary>
    Public WithEvents Label4 As System.Windows.Forms.Label

#Region "KeyDown Event "

    ''' <summary>
    ''' Two separate If chains run for each key, but they test different keys, so at most one branch
    ''' acts. Only some branches set e.Handled.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown

        ' Runs before the key-specific handling, for every key. It receives the key code, the grid
        ' and this form.
        Call JetLoad_KeyDown(e.KeyCode, sender, Me)

        If e.KeyCode = Keys.Escape Then
            ' Escape acts only when this form was opened from the main form, which gets re-enabled
            ' and reloaded after this form closes; otherwise Escape does nothing here.
            If meLoadFrom = "mainform" Then
                Me.Close()
                mainform.Enabled = True
                Call loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' A ledger-delete right of "N" or "H" blocks deletion. The form is disabled and
            ' StopForm appears over a fresh WaitShadow, with meLoadFrom and meFocusTo telling it
            ' where to hand focus back.
            If UserPower.MasterMenu.LedgerDelete = "N" Or UserPower.MasterMenu.LedgerDelete = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else

                On Error Resume Next
                ' Looks for the selected row's sid in the pcode column of the vouchers table.
                Dim myTrans As Boolean = transactionmodule.CheckOldRecord("vouchers", "pcode", DGV.Item("sid", DGV.CurrentRow.Index).Value, 1)
                If Err.Number <> 0 Then Exit Sub

                ' True means a voucher already uses this student, so deletion is refused with an
                ' explanatory StopForm message.
                If myTrans = True Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.lblMsg1.Text = "You Can't Delete this Ledger"
                    StopForm.lblMsg2.Text = "Some transaction found!"
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                    Exit Sub
                End If
                ' myDelTask records what the confirmation panel deletes. The grid and footer are
                ' disabled so that only the panel takes input, and focus starts on the No button,
                ' so an immediate Enter answers No.
                myDelTask = "student"
                DGV.Enabled = False
                panelFooter.Enabled = False
                Call Shadow("delete")
                btnDeleteNo.Focus()
                Label3.Text = "Delete Customer"
            End If

        ElseIf (e.KeyCode = Keys.F3 Or (meLoadFrom = "mainform" And e.KeyCode = Keys.Enter)) Then

            ' F3 always opens the edit form, and Enter does too when this form came from the main
            ' form. The selected row's sid and enrol are set before Show, and Fill_Form_ForModify
            ' runs after Show. Setting e.Handled keeps Enter from also moving the grid to the next
            ' row.
            Me.Enabled = False
            ' The counter is raised first, so each opened admission form takes a new array slot
            ' instead of overwriting an earlier one.
            stdIndex += 1
            newStudAdmForm(stdIndex) = New newadmissionform
            newStudAdmForm(stdIndex).meLoadAs = "edit"
            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
            newStudAdmForm(stdIndex).myStudId = DGV.Item("sid", DGV.CurrentRow.Index).Value
            newStudAdmForm(stdIndex).myScholar = DGV.Item("enrol", DGV.CurrentRow.Index).Value
            newStudAdmForm(stdIndex).Show()

            newStudAdmForm(stdIndex).Fill_Form_ForModify()

            newStudAdmForm(stdIndex).txtSName.Focus()
            e.Handled = True

        End If

        ' F2 also opens the form with meLoadAs "edit" but sets no student id and skips
        ' Fill_Form_ForModify, so no record is loaded into it.
        If e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            stdIndex += 1
            newStudAdmForm(stdIndex) = New newadmissionform
            newStudAdmForm(stdIndex).meLoadAs = "edit"
            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
            newStudAdmForm(stdIndex).Show()
            newStudAdmForm(stdIndex).txtSName.Focus()
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 cycles the search mode A, C, N, F, T, M and back to A. Each step saves the next
            ' code with UpdateUserSetting and re-reads it with GetUserSetting, so
            ' uset_StudentIndex holds the new code before it is mapped. Example: from "N", F5
            ' saves "F", myIndexOn becomes "fname" and lblFName turns bold.
            If uset_StudentIndex = "A" Then
                Label4.Text = "       Find Enrol :<"
                UpdateUserSetting(usid, "mf1", 6, 1, "C")
                Call GetUserSetting(usid)

                ' Maps the code to a column name. "A" and any unknown code fall back to "enrol".
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                ' Load_Students is called only after myIndexOn has been updated. The bold label
                ' then marks the column being searched.
                Load_Students()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_StudentIndex = "C" Then
                Label4.Text = "        Find Name :<"
                UpdateUserSetting(usid, "mf1", 6, 1, "N")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                Load_Students()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)

            ElseIf uset_StudentIndex = "N" Then
                Label4.Text = "      Find Father :<"
                UpdateUserSetting(usid, "mf1", 6, 1, "F")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                Load_Students()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_StudentIndex = "F" Then
                Label4.Text = "        Find City :<"
                UpdateUserSetting(usid, "mf1", 6, 1, "T")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                Load_Students()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_StudentIndex = "T" Then
                Label4.Text = "      Find Mobile :<"
                UpdateUserSetting(usid, "mf1", 6, 1, "M")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                Load_Students()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            ElseIf uset_StudentIndex = "M" Then
                Label4.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 6, 1, "A")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
                Load_Students()

                ' Bolding all five labels marks the "find text anywhere" mode.
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            End If
            ' Runs after any F5 branch. If the stored code is none of the six, no branch runs but
            ' the search text is still cleared.
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F7 Then

            ' F7 opens a multiselect list of cities from the students table, grouped, and focus
            ' returns to this grid when it finishes. A new ShadowForm slot is created and aligned
            ' to the list before the list's grid takes focus.
            Me.Enabled = False
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "city"
            newSelectionListForm(sltIndex).myTableName = "students"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT CITY"

            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True

        ElseIf e.KeyCode = Keys.F8 Then

            ' F8 opens the class list in multiselect mode, passing this form's Name as a string,
            ' whereas F7 passes the form object itself.
            Me.Enabled = False
            clsIdx += 1
            newClassListForm(clsIdx) = New ClassListForm
            newClassListForm(clsIdx).meLoadAs = "multiselect"
            newClassListForm(clsIdx).meLoadFrom = Me.Name

            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
            newClassListForm(clsIdx).DGV.Focus()
            e.Handled = True

        ElseIf e.KeyCode = Keys.F9 And Setting.SchoolLikeCollege = "Y" Then

            ' F9 works only when SchoolLikeCollege is "Y". It matches F8 except for the "Main"
            ' suffix on meLoadFrom, which is what tells the two callers apart.
            Me.Enabled = False
            clsIdx += 1
            newClassListForm(clsIdx) = New ClassListForm
            newClassListForm(clsIdx).meLoadAs = "multiselect"
            newClassListForm(clsIdx).meLoadFrom = Me.Name & "Main"

            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
            newClassListForm(clsIdx).DGV.Focus()
            e.Handled = True

        ElseIf e.KeyCode = Keys.F10 Then

            ' F10 keeps this form enabled but disables the grid and footer, so input goes to the
            ' "filter" panel, starting at txtStatus.
            DGV.Enabled = False
            panelFooter.Enabled = False
            Call Shadow("filter")
            txtStatus.Focus()
            e.Handled = True

        End If

    End Sub

#End Region

End Class
