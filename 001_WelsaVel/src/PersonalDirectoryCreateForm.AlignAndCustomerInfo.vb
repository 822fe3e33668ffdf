' Manages a member entry form: it lays out the panels, clears the fields or fills them from a data
' row, and drives keyboard navigation and pickers. AlignMe runs first. In "new" mode it proposes
' the next member code from the members table. Load_CustomerInfo copies the columns of myDr into
' the boxes; because AlignMe blanks many of those boxes, it has to run after AlignMe. Shared
' Enter, Leave, KeyDown and KeyPress handlers across the text boxes highlight the focused box,
' move between tab stops with SendKeys, open the save overlay, and on Escape hand control back to
' the form that opened this one. Typing a space into an empty post, tehsil or city box opens a
' stacked selection list form behind a shadow form.
Imports System.Data.OleDb

Partial Public Class PersonalDirectoryCreateForm
    Inherits Form

    ''' <summary>
    ''' Sizes the form and its main panel, centres the overlay panels, and resets the fields. In
    ''' "new" mode it also proposes a fresh code.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0

        panelMain.Left = 0
        ' The main panel starts below the title label and fills the remaining height. For example,
        ' a form height of 700 with a label height of 40 gives a panel height of 660.
        panelMain.Top = lblTitle.Height
        panelMain.Height = Me.Height - panelMain.Top
        panelMain.Width = Me.Width

        If meLoadAs = "new" Then
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString

            con.Open()
            ' Sorting by code descending and taking the top row returns the highest existing code,
            ' so the next code can be derived from it.
            Dim str As String = "select top 1 code from members order by code desc"
            Dim adp As New OleDbDataAdapter(str, con)
            Dim ds As New DataSet
            adp.Fill(ds, "cust")
            con.Close()

            If ds.Tables("cust").Rows.Count > 0 Then
                ' Val reads the leading number of the stored code and the sum is written back as
                ' text. For example, a highest code of "10057" gives "10058".
                txtCode.Text = Val(ds.Tables("cust").Rows(0)("code")) + 1
            Else
                ' An empty members table falls back to the first code, 10001.
                txtCode.Text = "10001"
            End If
            txtDateAdd.Text = Format(Today, "dd-MM-yyyy")
        End If

        ' Centres the panel. For example, a form width of 1000 and a panel width of 400 give Left
        ' = 300. The same pattern is used for the print and message panels.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False

        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2
        panelPrint.Visible = False

        panelMessage.Left = (Me.Width - panelMessage.Width) / 2
        panelMessage.Top = (Me.Height - panelMessage.Height) / 2
        panelMessage.Visible = False

        panelShadow.Visible = False

        ' Only the fields listed here are blanked. txtCode, txtStatus, txtSO, txtTehsil,
        ' txtHTehsil and the prefix boxes keep whatever they held.
        txtCname.Text = ""
        txtMobile.Text = ""
        txtPhone.Text = ""
        txtEmail.Text = ""

        txtFname.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtPost.Text = ""
        txtCity.Text = ""
        txtState.Text = ""
        txtCountry.Text = ""

        txtHCname.Text = ""

        txtHFname.Text = ""
        txtHAdd1.Text = ""
        txtHAdd2.Text = ""
        txtHPost.Text = ""
        txtHCity.Text = ""
        txtHState.Text = ""
        txtHCountry.Text = ""

        myLedgerCode = ""
        myMrCode = ""
        txtDOB.Text = ""
        ' Starts on "UN-MARRIED", the first entry of the option list cycled in txt_KeyPress.
        txtMarried.Text = "UN-MARRIED"
        txtAnnDate.Text = ""
        txtDateAdd.Text = Format(Today, "dd-MM-yyyy")
        txtQuery1.Text = ""

        txtQuery1.AutoCompleteMode = AutoCompleteMode.Suggest
        txtQuery1.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' Query suggestions come from the shared autoCompleteDescCrm list rather than from the
        ' box's own history.
        txtQuery1.AutoCompleteCustomSource = autoCompleteDescCrm

        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternate grid rows are tinted 5 units lighter per channel than the form background. For
        ' example, a background of (240,240,240) gives (245,245,245).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))

    End Sub

    ''' <summary>
    ''' Copies one member row from myDr into the form. Appending String.Empty turns a null text
    ''' column into an empty string, so only the date columns need explicit IsDBNull checks.
    ''' </summary>
    Public Sub Load_CustomerInfo()
        ' Keeps the row id in cid, separately from the visible code.
        cid = myDr("cid")

        txtStatus.Text = myDr("status") & String.Empty
        txtCode.Text = myDr("code") & String.Empty

        txtPreCname.Text = myDr("precname") & String.Empty
        txtCname.Text = myDr("cname") & String.Empty

        txtMobile.Text = myDr("mobile") & String.Empty
        txtPhone.Text = myDr("phone") & String.Empty
        txtEmail.Text = myDr("email") & String.Empty

        txtSO.Text = myDr("so") & String.Empty

        txtPreFname.Text = myDr("prefname") & String.Empty
        txtFname.Text = myDr("fname") & String.Empty

        txtAdd1.Text = myDr("add1") & String.Empty
        txtAdd2.Text = myDr("add2") & String.Empty
        txtPost.Text = myDr("post") & String.Empty
        txtTehsil.Text = myDr("tehsil") & String.Empty
        txtCity.Text = myDr("city") & String.Empty
        txtState.Text = myDr("state") & String.Empty
        txtCountry.Text = myDr("country") & String.Empty

        txtPreHCname.Text = myDr("prehcname") & String.Empty
        txtHCname.Text = myDr("hcname") & String.Empty

        txtPreHFname.Text = myDr("prehfname") & String.Empty
        txtHFname.Text = myDr("hfname") & String.Empty

        txtHAdd1.Text = myDr("hadd1") & String.Empty
        txtHAdd2.Text = myDr("hadd2") & String.Empty
        txtHPost.Text = myDr("hpost") & String.Empty
        txtHTehsil.Text = myDr("htehsil") & String.Empty
        txtHCity.Text = myDr("hcity") & String.Empty
        txtHState.Text = myDr("hstate") & String.Empty
        txtHCountry.Text = myDr("hcountry") & String.Empty

        ' The ledger and MR codes are held in fields rather than boxes, so they are not visible on
        ' the form but are still reset by AlignMe.
        myLedgerCode = myDr("lcode") & String.Empty
        myMrCode = myDr("mrcode") & String.Empty

        ' Dates are shown as dd-MM-yyyy. A null date leaves the box empty instead of being passed
        ' to Format.
        If Not IsDBNull(myDr("dob")) Then
            txtDOB.Text = Format(myDr("dob"), "dd-MM-yyyy")
        Else
            txtDOB.Text = ""
        End If

        txtMarried.Text = myDr("married") & String.Empty
        If Not IsDBNull(myDr("anndate")) Then
            txtAnnDate.Text = Format(myDr("anndate"), "dd-MM-yyyy")
        Else
            txtAnnDate.Text = ""
        End If

        If Not IsDBNull(myDr("edate")) Then
            txtDateAdd.Text = Format(myDr("edate"), "dd-MM-yyyy")
        Else
            txtDateAdd.Text = ""
        End If

        txtQuery1.Text = myDr("dsc") & String.Empty
    End Sub

    Private Sub txtCname_Enter(sender As Object, e As EventArgs) Handles txtEmail.Enter,
        txtPhone.Enter, txtMobile.Enter, txtDateAdd.Enter, txtAnnDate.Enter, txtMarried.Enter,
        txtCountry.Enter, txtState.Enter, txtCity.Enter, txtAdd2.Enter, txtAdd1.Enter, txtFname.Enter,
        txtCname.Enter, txtCode.Enter, txtDOB.Enter, txtStatus.Enter, txtQuery1.Enter,
        txtHCountry.Enter, txtHState.Enter, txtHCity.Enter, txtHAdd2.Enter, txtHAdd1.Enter,
        txtHFname.Enter, txtHCname.Enter, txtHPost.Enter, txtPost.Enter, txtSO.Enter,
        txtPreHCname.Enter, txtPreFname.Enter, txtPreHFname.Enter, txtPreCname.Enter,
        txtHTehsil.Enter, txtTehsil.Enter

        ' sender is late-bound, so the colour change works for any of the listed text boxes.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue

        ' For the boxes at tab index 28 or 29, sends Home so the caret starts at the beginning of
        ' the text.
        If sender.TabIndex = 28 Or sender.TabIndex = 29 Then
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtCname_Leave(sender As Object, e As EventArgs) Handles txtEmail.Leave,
        txtPhone.Leave, txtMobile.Leave, txtDateAdd.Leave, txtAnnDate.Leave, txtMarried.Leave,
        txtCountry.Leave, txtState.Leave, txtCity.Leave, txtAdd2.Leave, txtAdd1.Leave, txtFname.Leave,
        txtCname.Leave, txtCode.Leave, txtDOB.Leave, txtStatus.Leave, txtQuery1.Leave,
        txtHCountry.Leave, txtHState.Leave, txtHCity.Leave, txtHAdd2.Leave, txtHAdd1.Leave,
        txtHFname.Leave, txtHCname.Leave, txtHPost.Leave, txtPost.Leave, txtSO.Leave,
        txtPreHCname.Leave, txtPreFname.Leave, txtPreHFname.Leave, txtPreCname.Leave,
        txtHTehsil.Leave, txtTehsil.Leave

        ' Restores the normal colours that the Enter handler replaced.
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEmail.KeyDown,
                                                    txtPhone.KeyDown, txtMobile.KeyDown, txtDateAdd.KeyDown, txtAnnDate.KeyDown,
                                                    txtMarried.KeyDown, txtCountry.KeyDown, txtState.KeyDown, txtCity.KeyDown,
                                                    txtAdd2.KeyDown, txtAdd1.KeyDown, txtFname.KeyDown, txtCname.KeyDown, txtCode.KeyDown,
                                                    txtDOB.KeyDown, txtStatus.KeyDown, txtQuery1.KeyDown, txtHCountry.KeyDown,
                                                    txtHState.KeyDown, txtHCity.KeyDown, txtHAdd2.KeyDown, txtHAdd1.KeyDown,
                                                    txtHFname.KeyDown, txtHCname.KeyDown, txtHPost.KeyDown, txtPost.KeyDown, txtSO.KeyDown,
                                                    txtPreHCname.KeyDown, txtPreFname.KeyDown, txtPreHFname.KeyDown, txtPreCname.KeyDown,
                                                    txtHTehsil.KeyDown, txtTehsil.KeyDown

        ' Escape closes this form and its shadow, then re-enables and refocuses whichever form
        ' opened it.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "transactionform" Then
                Me.Close()
                ShadowForm3.Close()
                ' TFindex selects which of the open transaction forms is returned to.
                newTranForm(TFindex).Enabled = True

                ' After an add, focus goes back to the transaction grid. Otherwise it returns to
                ' txtGeneral1.
                If meAddNew = "yes" Then
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()
                Else
                    newTranForm(TFindex).txtGeneral1.Focus()
                End If
            Else
                Me.Close()
                ShadowForm3.Close()
                PersonalDirectoryListForm.Enabled = True
                If meAddNew = "yes" Then
                    ' The member list is reloaded only after an add, so a new record shows up in
                    ' its grid.
                    PersonalDirectoryListForm.Load_Members()
                End If
                PersonalDirectoryListForm.DGV.Focus()
            End If
        End If

        ' Up moves one tab stop back, except from the first box (tab index 0). Down or Enter moves
        ' forward while the index is below 32.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And sender.TabIndex < 32 Then
            SendKeys.Send("{Tab}")
        ElseIf (e.KeyCode = Keys.Next And (sender.TabIndex < 14 Or sender.TabIndex > 24)) Or (e.KeyCode = Keys.Enter And sender.TabIndex = 32) Then
            panelMain.Enabled = False
            Shadow("save")
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.Next And sender.TabIndex >= 14 And sender.TabIndex <= 24 Then
            txtMobile.Focus()
        End If

    End Sub

    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEmail.KeyPress,
                                                                                txtPhone.KeyPress, txtMobile.KeyPress, txtDateAdd.KeyPress, txtAnnDate.KeyPress,
                                                                                txtMarried.KeyPress, txtCountry.KeyPress, txtState.KeyPress, txtCity.KeyPress,
                                                                                txtAdd2.KeyPress, txtAdd1.KeyPress, txtFname.KeyPress, txtCname.KeyPress, txtCode.KeyPress,
                                                                                txtDOB.KeyPress, txtStatus.KeyPress, txtQuery1.KeyPress, txtHCountry.KeyPress,
                                                                                txtHState.KeyPress, txtHCity.KeyPress, txtHAdd2.KeyPress, txtHAdd1.KeyPress,
                                                                                txtHFname.KeyPress, txtHCname.KeyPress, txtHPost.KeyPress, txtPost.KeyPress, txtSO.KeyPress,
                                                                                txtPreHCname.KeyPress, txtPreFname.KeyPress, txtPreHFname.KeyPress, txtPreCname.KeyPress,
                                                                                txtHTehsil.KeyPress, txtTehsil.KeyPress

        ' Three boxes (tab indices 0, 4 and 30) pass the typed character code and a
        ' comma-separated option list to ChangeTextForAll, for status, relation and marital state.
        If sender.TabIndex = 0 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtStatus, "ACTIVE,DEACTIVE,CONVERTED")
        ElseIf sender.TabIndex = 4 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtSO, "S/O,D/O,Wife/O")
        ElseIf sender.TabIndex = 30 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtMarried, "UN-MARRIED,MARRIED")
        End If


        ' Character code 19 opens the save overlay from any box, the same way PageDown does
        ' outside tab indices 14–24.
        If Asc(e.KeyChar) = 19 Then
            panelMain.Enabled = False
            Shadow("save")
            btnSaveYes.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs alongside txt_KeyPress for txtPost. A space typed into an empty box opens a picker of
    ''' distinct post values from members; a space in a non-empty box is typed normally.
    ''' </summary>
    Private Sub txtPost_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPost.KeyPress

        If Asc(e.KeyChar) = Keys.Space AndAlso txtPost.Text.Trim().Length = 0 Then
            ' This form stays disabled until the picker returns.
            Me.Enabled = False
            ' sltIndex is the next slot in the shared picker array, so pickers opened from nested
            ' forms do not overwrite each other.
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            ' Passing this form lets the picker reach back to it, and meFocusTo names the box to
            ' refocus afterwards.
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "post"
            ' Only the post picker passes these extra column names. The other pickers in this file
            ' pass none.
            newSelectionListForm(sltIndex).myExtraFieldName = "tehsil,city,state,country,hpost,htehsil,hcity,hstate,hcountry"
            newSelectionListForm(sltIndex).myTableName = "members"
            ' Setting group-by to "yes" asks the picker to list each value once.
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtPost

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT POST"
            ' Each picker gets its own shadow form in the next IndexShadow slot, aligned to the
            ' picker.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Marks the space as handled so it is not inserted into the still-empty box.
            e.Handled = True
        End If

    End Sub

    Private Sub txtHPost_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHPost.KeyPress
        ' Same picker flow as txtPost, but for the hpost column, with no extra field names.
        If Asc(e.KeyChar) = Keys.Space AndAlso txtHPost.Text.Trim().Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "hpost"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtHPost

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT POST"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtTehSil_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTehsil.KeyPress
        ' Opens the tehsil picker on a space in an empty box, following the same steps and
        ' stacking as the post picker.
        If Asc(e.KeyChar) = Keys.Space AndAlso txtTehsil.Text.Trim().Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "tehsil"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtTehsil

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT TEHSIL"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtHTehsil_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHTehsil.KeyPress
        ' Opens the picker for the htehsil column under the "SELECT TEHSIL" title.
        If Asc(e.KeyChar) = Keys.Space AndAlso txtHTehsil.Text.Trim().Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "htehsil"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtHTehsil

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT TEHSIL"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCity.KeyPress
        ' Lists distinct city values from members, although the picker's title reads "SELECT
        ' DISTRICT".
        If Asc(e.KeyChar) = Keys.Space AndAlso txtCity.Text.Trim().Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "city"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtCity

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DISTRICT"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub
End Class
