' The filter panel (F10) and the report menu (the print picture), in the shape of CrmCustomerListForm's, whose
' panels have the same boxes and buttons; Load_Members reads the filter boxes, Do_Report the report chosen.
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every filter box shares this pair of handlers: the box that gets focus turns white on blue
    ''' and goes back to blue on NavajoWhite when it loses focus, so the current field stands out.
    ''' sender is typed Object, so BackColor and ForeColor are set through late binding and only
    ''' work on controls that have those properties.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtStatus.Enter, txtCity.Enter, txtState.Enter, txtCountry.Enter, txtEntry.Enter, txtEntryFrom.Enter, txtEntryTo.Enter, txtDesc.Enter, txtDescText.Enter, txtAnniv.Enter, txtAnnFrom.Enter, txtAnnTo.Enter, txtMarried.Enter, txtBirthDay.Enter, txtBirthFrom.Enter, txtBirthTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtStatus.Leave, txtCity.Leave, txtState.Leave, txtCountry.Leave, txtEntry.Leave, txtEntryFrom.Leave, txtEntryTo.Leave, txtDesc.Leave, txtDescText.Leave, txtAnniv.Leave, txtAnnFrom.Leave, txtAnnTo.Leave, txtMarried.Leave, txtBirthDay.Leave, txtBirthFrom.Leave, txtBirthTo.Leave
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' One KeyDown handler serves all filter boxes. Page Down (Keys.Next) applies the filter from
    ''' any box, just as clicking OK does. Escape closes the panel without loading and leaves the
    ''' typed values in place, since only btnFilterOk_Click resets them. Up sends Shift+Tab, so
    ''' focus goes back to the previous control in tab order.
    ''' </summary>
    Private Sub txtStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStatus.KeyDown, txtCity.KeyDown, txtState.KeyDown, txtCountry.KeyDown, txtEntry.KeyDown, txtEntryFrom.KeyDown, txtEntryTo.KeyDown, txtDesc.KeyDown, txtDescText.KeyDown, txtAnniv.KeyDown, txtAnnFrom.KeyDown, txtAnnTo.KeyDown, txtMarried.KeyDown, txtBirthDay.KeyDown, txtBirthFrom.KeyDown, txtBirthTo.KeyDown
        If e.KeyCode = Keys.Next Then
            btnFilterOk_Click(btnFilterOk, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Escape Then
            panelFilters.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Each choice box passes its allowed words to ChangeTextForAll together with the key. Enter
    ''' (13) then moves focus along a fixed order: Status, City, State, Country, Birthday, Married,
    ''' Anniversary, Entry, Desc. BOTH is in this list and is the value btnFilterOk_Click writes
    ''' back after a load.
    ''' </summary>
    Private Sub txtStatus_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtStatus, "BOTH,ACTIVE,DEACTIVE,CONVERTED")
        If KeyAscii = 13 Then
            txtCity.Focus()
        End If
    End Sub
    ''' <summary>
    ''' City, State and Country each offer ALL or SELECTED. When OK is clicked with ALL,
    ''' btnFilterOk_Click empties the matching myCityList, myStateList or myCountryList.
    ''' </summary>
    Private Sub txtCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCity.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtCity, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtState.Focus()
        End If
    End Sub
    Private Sub txtState_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtState.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtState, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtCountry.Focus()
        End If
    End Sub
    Private Sub txtCountry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCountry.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtCountry, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtBirthDay.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The birthday From and To boxes are reached only when the box reads exactly YES. Any other
    ''' text sends Enter straight to the marital status box, skipping the range.
    ''' </summary>
    Private Sub txtBirthDay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthDay.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtBirthDay, "YES,NO")
        If KeyAscii = 13 Then
            If txtBirthDay.Text = "YES" Then
                txtBirthFrom.Focus()
            Else
                txtMarried.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Visibility follows the text, not the key. So the range boxes and Label10 also appear or hide
    ''' when code sets the text, as the reset in btnFilterOk_Click does when it writes NO.
    ''' </summary>
    Private Sub txtBirthDay_TextChanged(sender As Object, e As EventArgs) Handles txtBirthDay.TextChanged
        If txtBirthDay.Text = "YES" Then
            txtBirthFrom.Visible = True
            txtBirthTo.Visible = True
            Label10.Visible = True
        Else
            txtBirthFrom.Visible = False
            txtBirthTo.Visible = False
            Label10.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' These are plain date boxes with no value list, so Enter only moves on. txtBirthTo leads to
    ''' txtMarried, where the path that skipped the range also arrives.
    ''' </summary>
    Private Sub txtBirthFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtBirthTo.Focus()
        End If
    End Sub
    Private Sub txtBirthTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtMarried.Focus()
        End If
    End Sub
    Private Sub txtMarried_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMarried.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtMarried, "BOTH,UN-MARRIED,MARRIED")
        If KeyAscii = 13 Then
            txtAnniv.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the birthday box. YES goes through txtAnnFrom and txtAnnTo;
    ''' anything else jumps to the entry-date condition.
    ''' </summary>
    Private Sub txtAnniv_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnniv.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtAnniv, "NO,YES")
        If KeyAscii = 13 Then
            If txtAnniv.Text = "YES" Then
                txtAnnFrom.Focus()
            Else
                txtEntry.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Label12 belongs to the anniversary range and is shown and hidden together with its two
    ''' boxes.
    ''' </summary>
    Private Sub txtAnniv_TextChanged(sender As Object, e As EventArgs) Handles txtAnniv.TextChanged
        If txtAnniv.Text = "YES" Then
            txtAnnFrom.Visible = True
            txtAnnTo.Visible = True
            Label12.Visible = True
        Else
            txtAnnFrom.Visible = False
            txtAnnTo.Visible = False
            Label12.Visible = False
        End If
    End Sub
    Private Sub txtAnnFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtAnnTo.Focus()
        End If
    End Sub
    Private Sub txtAnnTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtEntry.Focus()
        End If
    End Sub
    ''' <summary>
    ''' BETWEEN, AFTER, BEFORE and AS ON all send focus to txtEntryFrom, even though the branches
    ''' are written separately. ALL, or any other text, goes straight to the description condition.
    ''' </summary>
    Private Sub txtEntry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntry.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtEntry, "ALL,BETWEEN,AFTER,BEFORE,AS ON")
        If KeyAscii = 13 Then
            If txtEntry.Text = "BETWEEN" Then
                txtEntryFrom.Focus()
            ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
                txtEntryFrom.Focus()
            Else
                txtDesc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' BETWEEN needs two dates, so both boxes show. AFTER, BEFORE and AS ON take one date, so
    ''' txtEntryTo hides. For example, switching from BETWEEN to AFTER hides txtEntryTo, and Enter
    ''' in txtEntryFrom then goes to txtDesc.
    ''' </summary>
    Private Sub txtEntry_TextChanged(sender As Object, e As EventArgs) Handles txtEntry.TextChanged
        If txtEntry.Text = "BETWEEN" Then
            txtEntryFrom.Visible = True
            txtEntryTo.Visible = True
        ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
            txtEntryFrom.Visible = True
            txtEntryTo.Visible = False
        Else
            txtEntryFrom.Visible = False
            txtEntryTo.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The next box is chosen by whether txtEntryTo is visible. This follows the choice already
    ''' applied by txtEntry_TextChanged instead of reading txtEntry again.
    ''' </summary>
    Private Sub txtEntryFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            If txtEntryTo.Visible = True Then
                txtEntryTo.Focus()
            Else
                txtDesc.Focus()
            End If
        End If
    End Sub
    Private Sub txtEntryTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtDesc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' NOT REQ. means no description condition, so Enter goes straight to OK. IN START, ANY WHERE
    ''' and EXACT need text, which is typed into txtDescText.
    ''' </summary>
    Private Sub txtDesc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesc.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtDesc, "NOT REQ.,IN START,ANY WHERE,EXACT")
        If KeyAscii = 13 Then
            If txtDesc.Text = "NOT REQ." Then
                btnFilterOk.Focus()
            Else
                txtDescText.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' CheckBox1 is shown and hidden together with the description text box, so it appears only
    ''' when a description condition is chosen.
    ''' </summary>
    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        If txtDesc.Text = "NOT REQ." Then
            txtDescText.Visible = False
            CheckBox1.Visible = False
        Else
            txtDescText.Visible = True
            CheckBox1.Visible = True
        End If
    End Sub
    Private Sub txtDescText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescText.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            btnFilterOk.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The filter OK and Cancel buttons highlight the same way as the boxes, but return to blue on
    ''' white instead of NavajoWhite.
    ''' </summary>
    Private Sub btnFilterOk_Enter(sender As Object, e As EventArgs) Handles btnFilterOk.Enter, btnFilterCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnFilterOk_Leave(sender As Object, e As EventArgs) Handles btnFilterOk.Leave, btnFilterCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' An ALL choice clears the stored city, state or country list before loading. A list picked
    ''' earlier under SELECTED therefore does not reach Load_Members.
    ''' </summary>
    Private Sub btnFilterOk_Click(sender As Object, e As EventArgs) Handles btnFilterOk.Click
        If txtCity.Text = "ALL" Then
            myCityList = String.Empty
        End If
        If txtState.Text = "ALL" Then
            myStateList = String.Empty
        End If
        If txtCountry.Text = "ALL" Then
            myCountryList = String.Empty
        End If
        ' The members are loaded while the chosen filter values are still in the fields. The
        ' fields are reset only afterwards.
        Call Load_Members()
        ' The panel is hidden, and DGV is re-enabled and focused, by reusing the Cancel handler.
        ' The reset below then runs while the panel is already closed.
        Call btnFilterCancel_Click(btnFilterCancel, New System.EventArgs)
        ' Writing these defaults fires the TextChanged handlers. They hide the birthday,
        ' anniversary, entry-date and description extra boxes, so the panel reopens in its
        ' starting state.
        txtStatus.Text = "BOTH"
        txtCity.Text = "ALL"
        txtState.Text = "ALL"
        txtCountry.Text = "ALL"
        txtBirthDay.Text = "NO"
        txtMarried.Text = "BOTH"
        txtAnniv.Text = "NO"
        txtEntry.Text = "ALL"
        txtDesc.Text = "NOT REQ."
    End Sub
    ''' <summary>
    ''' Only hides the panel and re-enables the list. Whatever is typed in the boxes is kept for the
    ''' next time the panel opens.
    ''' </summary>
    Private Sub btnFilterCancel_Click(sender As Object, e As EventArgs) Handles btnFilterCancel.Click
        panelShadow.Visible = False
        panelFilters.Visible = False
        panelFooter.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' The report menu buttons and the print panel buttons share one highlight pair, white on blue
    ''' while focused.
    ''' </summary>
    Private Sub btnRptAll_Enter(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Enter, btnRptAddressBook.Enter, btnRptBirthday.Enter, btnRptAnniversary.Enter, btnRptView.Enter, btnRptPrint.Enter, btnRptExcel.Enter, btnRptEmail.Enter, btnRptCancel.Enter, btnRptLabel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnRptAll_Leave(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Leave, btnRptAddressBook.Leave, btnRptBirthday.Leave, btnRptAnniversary.Leave, btnRptView.Leave, btnRptPrint.Leave, btnRptExcel.Leave, btnRptEmail.Leave, btnRptCancel.Leave, btnRptLabel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on any report button, in the menu or in the print panel, runs btnRptCancel_Click.
    ''' </summary>
    Private Sub btnRptAll_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRptTelephoneBook.KeyDown, btnRptAddressBook.KeyDown, btnRptBirthday.KeyDown, btnRptAnniversary.KeyDown, btnRptView.KeyDown, btnRptPrint.KeyDown, btnRptExcel.KeyDown, btnRptEmail.KeyDown, btnRptCancel.KeyDown, btnRptLabel.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnRptCancel_Click(btnRptCancel, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Each report button stores its title in Label17 and its kind in myReportType. It then swaps
    ''' the menu for the rptPrint panel through Shadow and puts focus on View, so Enter shows the
    ''' report straight away.
    ''' </summary>
    Private Sub btnRptTelephoneBook_Click(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Click
        Label17.Text = "TELEPHONE BOOK"
        myReportType = "phonebook"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    ''' <summary>
    ''' Same steps as the telephone book, with the kind "addressbook".
    ''' </summary>
    Private Sub btnRptAddressBook_Click(sender As Object, e As EventArgs) Handles btnRptAddressBook.Click
        Label17.Text = "ADDRESS BOOK"
        myReportType = "addressbook"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptBirthday_Click(sender As Object, e As EventArgs) Handles btnRptBirthday.Click
        Label17.Text = "BIRTHDAYS"
        myReportType = "birthday"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptAnniversary_Click(sender As Object, e As EventArgs) Handles btnRptAnniversary.Click
        Label17.Text = "ANNIVERSARIES"
        myReportType = "anniversary"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    ''' <summary>
    ''' mePrint tells Do_Report the output: view, print, excel or email. The report kind comes from
    ''' the menu button pressed before the print panel opened.
    ''' </summary>
    Private Sub btnRptView_Click(sender As Object, e As EventArgs) Handles btnRptView.Click
        mePrint = "view"
        Call Do_Report()
    End Sub
    Private Sub btnRptPrint_Click(sender As Object, e As EventArgs) Handles btnRptPrint.Click
        mePrint = "print"
        Call Do_Report()
    End Sub
    Private Sub btnRptExcel_Click(sender As Object, e As EventArgs) Handles btnRptExcel.Click
        mePrint = "excel"
        Call Do_Report()
    End Sub
    ''' <summary>
    ''' Only email hides the print panel and re-enables panelDGV and the footer before Do_Report
    ''' runs. View, print and excel leave the panel open.
    ''' </summary>
    Private Sub btnRptEmail_Click(sender As Object, e As EventArgs) Handles btnRptEmail.Click
        mePrint = "email"
        panelRptPrint.Visible = False
        panelShadow.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        Call Do_Report()
    End Sub
End Class
