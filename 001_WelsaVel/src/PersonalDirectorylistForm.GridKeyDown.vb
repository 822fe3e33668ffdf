' Routes key presses on the member grid to actions: returning to the form that opened this one,
' starting a delete, opening the create form to edit or add a member, switching between mapped and
' unmapped members, cycling the search field, opening selection lists over member columns, showing
' a filter panel, and moving between tabs. The handler runs three independent If chains in
' sequence, so one key can be acted on once in each, and the shared JetLoad_KeyDown call runs
' before all of them. Many branches disable this form, or its grid and footer, and pass focus to
' another form or panel; none of them is re-enabled in this handler. State is kept in form fields
' such as meLoadFrom, myGroupMember, uset_CustomerIndex and myIndexOn. It is also kept in the
' shared sltIndex and IndexShadow counters that index arrays of child forms.
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each chain below compares distinct key codes, so at most one branch of each chain runs for a
    ''' given key.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Runs before any key branch, with the raw key code, the grid as sender and this form, so
        ' it sees every key, including those handled here.
        Call JetLoad_KeyDown(e.KeyCode, sender, Me)

        ' Escape returns to whichever caller is recorded in meLoadFrom; for any other value
        ' nothing happens and this form stays open.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "mainform" Then
                ' This form closes first, and only then is the main form re-enabled, reloaded
                ' through loadframe and focused on its first button.
                Me.Close()
                mainform.Enabled = True  '---------ENABLE Frame
                Call loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus() '--------- FOCUS
            ElseIf meLoadFrom = PersonalDirectoryGroupListForm.Name Then
                ' Here the group list is enabled and focused before this form closes, the reverse
                ' of the order used for the main form.
                PersonalDirectoryGroupListForm.Enabled = True
                PersonalDirectoryGroupListForm.DGV.Focus()
                Me.Close()
            End If

        ElseIf e.KeyCode = Keys.Delete Then
            ' Tags the pending delete as a customer delete, locks the grid and footer, shows the
            ' delete panel through Shadow and starts focus on the No button.
            myDelTask = "customer"
            DGV.Enabled = False
            panelFooter.Enabled = False
            Call Shadow("delete")
            btnDeleteNo.Focus()
            Label3.Text = "Delete Member"

        ElseIf e.KeyCode = Keys.F3 Or (meLoadFrom = "mainform" And e.KeyCode = Keys.Enter) Then
            ' With no current row, for example an empty grid, the handler leaves before disabling
            ' the form.
            If DGV.CurrentRow Is Nothing Then Exit Sub
            Me.Enabled = False
            ' Builds a filter string from the current row's cid, such as "cid=42". The loop leaves
            ' the last matching row in myDr, and with no match myDr keeps whatever it held before.
            Dim ser() As DataRow = myDt.Select("cid=" & DGV.Item("cid", DGV.CurrentRow.Index).Value)
            For Each oRow As DataRow In ser
                PersonalDirectoryCreateForm.myDr = oRow
            Next
            PersonalDirectoryCreateForm.meLoadAs = "modify"
            ' meLoadAs and myDr are set before Show, and Show comes before Load_CustomerInfo and
            ' the focus call.
            PersonalDirectoryCreateForm.Show()
            PersonalDirectoryCreateForm.Load_CustomerInfo()
            PersonalDirectoryCreateForm.txtStatus.Focus()
            ' Marks the key handled so the grid does not also act on it, for example by moving
            ' down a row on Enter.
            e.Handled = True

        End If

        ' Second chain. F2 opens the create form in "new" mode with this form disabled, and does
        ' not touch myDr.
        If e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            PersonalDirectoryCreateForm.meLoadAs = "new"
            PersonalDirectoryCreateForm.Show()
            PersonalDirectoryCreateForm.txtStatus.Focus()

        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 toggles between the mapped and unmapped lists, and from "all" it goes to
            ' unmapped, so F4 never returns to "all". Any other value does nothing. The grid stays
            ' disabled while Load_Members reloads, then is re-enabled and focused.
            If myGroupMember = "mapped" Then
                DGV.Enabled = False
                myGroupMember = "unmapped"
                lblTitle.Text = "UN-MAPPED MEMBERS"
                Load_Members()
                DGV.Enabled = True
                DGV.Focus()
            ElseIf myGroupMember = "unmapped" Then
                DGV.Enabled = False
                myGroupMember = "mapped"
                lblTitle.Text = "MAPPED MEMBERS"
                Load_Members()
                DGV.Enabled = True
                DGV.Focus()

            ElseIf myGroupMember = "all" Then
                DGV.Enabled = False
                myGroupMember = "unmapped"
                lblTitle.Text = "UN-MAPPED MEMBERS"
                Load_Members()
                DGV.Enabled = True
                DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.F5 Then ' For Index Change
            ' F5 steps the search field through the cycle A, C, N, F, T, M and back to A. It saves
            ' the next letter with UpdateUserSetting and rereads the settings with GetUserSetting,
            ' and an unknown letter jumps to N. Each branch bolds the label of the field now
            ' searched.
            If uset_CustomerIndex = "A" Then
                Label4.Text = "        Find Code :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "C")
                Call GetUserSetting(usid)
                ' Maps the reread letter to a column: C to code, N to cname, F to fname, T to
                ' city, M to mobile, and anything else, including A, to code. For example, if the
                ' reread yields "C", myIndexOn becomes "code". It is set before Load_Members is
                ' called.
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_CustomerIndex = "C" Then
                Label4.Text = "        Find Name :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "N")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_CustomerIndex = "N" Then
                Label4.Text = "      Find Father :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "F")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_CustomerIndex = "F" Then
                Label4.Text = "        Find City :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "T")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf uset_CustomerIndex = "T" Then
                Label4.Text = "      Find Mobile :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "M")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            ElseIf uset_CustomerIndex = "M" Then
                ' In this mode every label is bold, yet myIndexOn falls back to "code" because A
                ' has no entry in the mapping.
                Label4.Text = "Find Text Anywhere:<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "A")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            Else
                Label4.Text = "        Find Name :<"
                Call UpdateUserSetting(usid, "mf1", 2, 1, "N")
                Call GetUserSetting(usid)
                myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Members()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            End If
            ' Clears the typed search text after every index change, whichever branch ran.
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6, F7, F8, F9 and F11 share one pattern. Each disables this form and bumps sltIndex
            ' to fill the next newSelectionListForm slot. It then sets up a grouped multiselect
            ' list over one members column that returns focus to DGV, and bumps IndexShadow for a
            ' new ShadowForm aligned to that list. Neither counter is decreased here.
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "post"
            ' Only the post list asks for extra columns; the other lists set no myExtraFieldName.
            newSelectionListForm(sltIndex).myExtraFieldName = "tehsil,city,state,country,hpost,htehsil,hcity,hstate,hcountry"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT POST"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F7 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "tehsil"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT TEHSIL"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F8 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            ' This list reads the city column although its title says district.
            newSelectionListForm(sltIndex).myFieldName = "city"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DISTRICT"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "state"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F10 Then
            ' F10 locks only the grid and footer, not the whole form, and opens the filter panel
            ' with focus on txtStatus.
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("filter")
            txtStatus.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F11 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "country"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If

        ' Third chain, reached even after a function-key branch has run. Right and Left wrap
        ' around the tabs: with three tabs, Right from index 2 goes to 0 and Left from 0 goes to
        ' 2. e.Handled is left unset for both keys.
        If e.KeyCode = Keys.Right Then
            If TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1 Then
                TabControl1.SelectedIndex = 0
            Else
                TabControl1.SelectedIndex = TabControl1.SelectedIndex + 1
            End If
            DGV.Focus()
            ' Calls the selection handler directly so it runs for the newly selected tab even
            ' though the grid's row did not change.
            DGV_SelectionChanged(DGV, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Left Then
            If TabControl1.SelectedIndex = 0 Then
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
            Else
                TabControl1.SelectedIndex = TabControl1.SelectedIndex - 1
            End If
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs())
        ElseIf e.KeyCode = Keys.PageDown Then
            ' PageDown moves focus to DGV_Power only on the tabGroups tab and only when DGV_Power
            ' has rows; otherwise the key is left to the grid.
            If TabControl1.SelectedTab.Name = "tabGroups" And DGV_Power.Rows.Count > 0 Then
                DGV_Power.Focus() : e.Handled = True
            End If
        End If
    End Sub

End Class
