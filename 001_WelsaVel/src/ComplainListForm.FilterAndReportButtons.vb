' Rebuilds power rows in the oPower table from dispatch records, and runs the filter and report
' panels of the customer list form. Create_PowerFromImport picks matching vouchers from mdis and
' groups their dis lines by lens values and eye. For each group it deletes and re-inserts one
' oPower row for the given ccode, all on one connection that the method opens and closes itself.
' The filter handlers move focus from box to box on Enter, show or hide range boxes as choices
' change, and on OK call Load_Customers and then reset the boxes. The report buttons store the
' report kind in myReportType and the output mode in mePrint, and Do_Report reads both to choose a
' report routine.
Imports System.Data.OleDb

Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each non-blank gene argument narrows the voucher search; with all three blank, every mdis
    ''' voucher with a non-empty challan is used. The ccode argument is written into every oPower
    ''' row this call deletes or inserts.
    ''' </summary>
    Private Sub Create_PowerFromImport(ByVal ccode As Double, ByVal gene1 As String, ByVal gene2 As String, ByVal gene3 As String)
        Dim cn As New OleDbConnection
        Try
            ' The Finally block closes this connection whether the work succeeds or throws, so
            ' every command below shares this one open connection.
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()

            Dim cm As New OleDbCommand
            cm = New OleDbCommand
            cm.Connection = cn
            ' Rows with an empty challan fail challan<>''; rows with a null challan fail too,
            ' since a comparison with null is not true in SQL.
            cm.CommandText = "select voucher from mdis where challan<>'' "

            ' A blank or whitespace-only value adds no condition. OleDb binds the ? placeholders
            ' by the order the parameters are added, not by their names, so the order of these
            ' three blocks must match the order of the conditions.
            If gene1.Trim.Length > 0 Then
                cm.CommandText = cm.CommandText & " and gene1=? "
                cm.Parameters.AddWithValue("@gene1", gene1)
            End If

            If gene2.Trim.Length > 0 Then
                cm.CommandText = cm.CommandText & " and gene2=? "
                cm.Parameters.AddWithValue("@gene2", gene2)
            End If

            If gene3.Trim.Length > 0 Then
                cm.CommandText = cm.CommandText & " and gene3=? "
                cm.Parameters.AddWithValue("@gene1", gene3)
            End If

            ' Grouping by voucher gives one row per voucher, so the IN list built below holds no
            ' repeats.
            cm.CommandText = cm.CommandText & " group by voucher "
            Dim da As New OleDbDataAdapter(cm)
            Dim dt As New DataTable
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                Dim voucher As String = String.Empty
                ' The list is built by joining with commas and cutting the trailing comma; for
                ' vouchers 12 and 15 it becomes "12,15," and then "12,15".
                For Each r As DataRow In dt.Rows
                    voucher = voucher & CDbl(r("voucher")) & ","
                Next
                If voucher.Length > 0 Then
                    voucher = Mid(voucher, 1, Len(voucher) - 1)
                End If

                cm = New OleDbCommand
                cm.Connection = cn
                ' Each distinct combination of sph, cyl, axis, addd, batch and misc1 becomes one
                ' group, and each group leads to at most one oPower write. Sorting by misc1
                ' descending sets the order of the groups, which decides which batch "F" group has
                ' already set fcode when a later group is written.
                cm.CommandText = "select sph,cyl,axis,addd,batch,misc1 from dis where voucher in(" & voucher & ") group by sph,cyl,axis,addd,batch,misc1 order by misc1 desc"
                Dim da2 As New OleDbDataAdapter(cm)
                Dim dt2 As New DataTable
                da2.Fill(dt2)

                ' fcode keeps its value across loop iterations. A non-F group reached before any F
                ' group is written with fcode 0, and later groups reuse the most recent F group's
                ' code.
                Dim fcode As Double = 0
                For Each r As DataRow In dt2.Rows
                    cm = New OleDbCommand
                    cm.Connection = cn
                    ' This query finds the dis lines behind one group, limited to the same voucher
                    ' list.
                    cm.CommandText = "select date,code,voucher,vcn,challan from dis where voucher in(" & voucher & ")  "
                    ' A null or empty lens value adds no condition, so that column matches any
                    ' value. The parameters are still added in the same order as their
                    ' placeholders.
                    If Not IsDBNull(r("sph")) AndAlso r("sph").ToString.Length > 0 Then
                        cm.CommandText = cm.CommandText & " and sph=? "
                        cm.Parameters.AddWithValue("@sph", r("sph"))
                    End If
                    If Not IsDBNull(r("cyl")) AndAlso r("cyl").ToString.Length > 0 Then
                        cm.CommandText = cm.CommandText & " and cyl=? "
                        cm.Parameters.AddWithValue("@cyl", r("cyl"))
                    End If
                    If Not IsDBNull(r("axis")) AndAlso r("axis").ToString.Length > 0 Then
                        cm.CommandText = cm.CommandText & " and axis=? "
                        cm.Parameters.AddWithValue("@axis", r("axis"))
                    End If
                    If Not IsDBNull(r("addd")) AndAlso r("addd").ToString.Length > 0 Then
                        cm.CommandText = cm.CommandText & " and addd=? "
                        cm.Parameters.AddWithValue("@addd", r("addd"))
                    End If
                    ' A null batch is matched with IS NULL because batch=? would never match a
                    ' null.
                    If IsDBNull(r("batch")) Then
                        cm.CommandText = cm.CommandText & " and batch is null"
                    Else
                        cm.CommandText = cm.CommandText & " and batch=?"
                        cm.Parameters.AddWithValue("@batch", r("batch"))
                    End If
                    ' Sorting by challan and then vcn, both descending, makes Rows(0) the line
                    ' with the highest challan and, within it, the highest vcn. That line supplies
                    ' code, voucher, date, vcn and challan for the write.
                    cm.CommandText = cm.CommandText & " ORDER by challan desc,vcn desc"

                    Dim da3 As New OleDbDataAdapter(cm)
                    Dim dt3 As New DataTable
                    da3.Fill(dt3)
                    Dim r3 As DataRow = dt3.Rows(0)

                    ' A group whose batch is "F" only records its line's code as fcode for later
                    ' groups and writes nothing. Any other batch value is written as the eye of an
                    ' oPower row.
                    If r("batch").ToString = "F" Then
                        fcode = r3("code")
                    Else
                        cm = New OleDbCommand
                        cm.Connection = cn
                        ' The delete removes any earlier row for the same ccode, item code and
                        ' eye. It matches on mf10 by challan when the line has a challan,
                        ' otherwise on mf9 by vcn. The insert below stores vcn in mf9 and challan
                        ' in mf10, so running the import again replaces rows instead of adding
                        ' duplicates.
                        cm.CommandText = "delete from oPower where ccode=? AND icode=? and eye=? "
                        cm.Parameters.AddWithValue("@ccode", ccode)
                        cm.Parameters.AddWithValue("@icode", r3("code"))
                        cm.Parameters.AddWithValue("@eye", r("batch"))
                        If (r3("challan") & String.Empty).ToString.Trim.Length > 0 Then
                            cm.CommandText = cm.CommandText & "and mf10=? "
                            cm.Parameters.AddWithValue("@mf10", r3("challan") & String.Empty)
                        Else
                            cm.CommandText = cm.CommandText & "and mf9=? "
                            cm.Parameters.AddWithValue("@mf9", r3("vcn") & String.Empty)
                        End If
                        cm.ExecuteNonQuery()

                        cm = New OleDbCommand
                        cm.Connection = cn
                        ' There are thirty columns and thirty placeholders, bound in the order of
                        ' the AddWithValue calls below. Adding, removing or reordering a column
                        ' needs the same change in the parameter list.
                        cm.CommandText = "insert into Opower (status,voucher,ufor,edate,icode,fcode,ccode,cname,eye,sph,cyl,axis,addd,dia,dtFormat,misc1,mf1,mf2,mf3,mf4,mf5,mf6,mf7,mf8,mf9,mf10,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cm.Parameters.AddWithValue("@status", "ACTIVE")
                        cm.Parameters.AddWithValue("@voucher", r3("voucher"))
                        cm.Parameters.AddWithValue("@ufor", "JOB")
                        ' edate comes from the dis line's date. Convert.ToDateTime throws if that
                        ' value cannot be converted, which sends control to the Catch.
                        cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(r3("date")))
                        cm.Parameters.AddWithValue("@icode", r3("code"))
                        cm.Parameters.AddWithValue("@fcode", fcode)
                        cm.Parameters.AddWithValue("@ccode", ccode)
                        cm.Parameters.AddWithValue("@cname", "")
                        cm.Parameters.AddWithValue("@eye", r("batch"))
                        cm.Parameters.AddWithValue("@sph", r("sph"))
                        cm.Parameters.AddWithValue("@cyl", r("cyl"))
                        cm.Parameters.AddWithValue("@axis", r("axis"))
                        cm.Parameters.AddWithValue("@addd", r("addd"))
                        cm.Parameters.AddWithValue("@dia", String.Empty)
                        cm.Parameters.AddWithValue("@dtFormat", String.Empty)
                        cm.Parameters.AddWithValue("@misc1", String.Empty)
                        cm.Parameters.AddWithValue("@mf1", String.Empty)
                        cm.Parameters.AddWithValue("@mf2", String.Empty)
                        cm.Parameters.AddWithValue("@mf3", String.Empty)
                        cm.Parameters.AddWithValue("@mf4", String.Empty)
                        cm.Parameters.AddWithValue("@mf5", String.Empty)
                        cm.Parameters.AddWithValue("@mf6", String.Empty)
                        cm.Parameters.AddWithValue("@mf7", String.Empty)
                        cm.Parameters.AddWithValue("@mf8", String.Empty)
                        cm.Parameters.AddWithValue("@mf9", r3("vcn") & String.Empty)
                        cm.Parameters.AddWithValue("@mf10", r3("challan") & String.Empty)
                        ' The audit fields are passed through EncryptData before they are stored.
                        ' The creator is the current user with today's date, and the modifier
                        ' fields are encrypted empty strings.
                        cm.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cm.Parameters.AddWithValue("@cedt", EncryptData(Today.Date))
                        cm.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cm.Parameters.AddWithValue("@cmdt", EncryptData(""))
                        cm.ExecuteNonQuery()

                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure stops the remaining groups and shows the full exception text. Deletes
            ' and inserts already run by earlier iterations stay in place, because no transaction
            ' wraps them.
            MsgBox(ex.ToString)
        Finally
            cn.Close()
        End Try
    End Sub

#Region " F I L T E R S "

    ''' <summary>
    ''' Every filter box gets the same highlight on focus, and txt_Leave restores the idle colours.
    ''' sender is typed Object, so these property sets are resolved at run time.
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtStatus.Enter, txtCity.Enter, txtState.Enter, txtCountry.Enter, txtBirthDay.Enter, txtBirthFrom.Enter, txtBirthTo.Enter, _
        txtMarried.Enter, txtAnniv.Enter, txtAnnFrom.Enter, txtAnnTo.Enter, txtEntry.Enter, txtEntryFrom.Enter, txtEntryTo.Enter, _
        txtDesc.Enter, txtDescText.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
         txtStatus.Leave, txtCity.Leave, txtState.Leave, txtCountry.Leave, txtBirthDay.Leave, txtBirthFrom.Leave, txtBirthTo.Leave, _
         txtMarried.Leave, txtAnniv.Leave, txtAnnFrom.Leave, txtAnnTo.Leave, txtEntry.Leave, txtEntryFrom.Leave, txtEntryTo.Leave, _
         txtDesc.Leave, txtDescText.Leave
        sender.BackColor = Color.NavajoWhite : sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtStatus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
         txtStatus.KeyDown, txtCity.KeyDown, txtState.KeyDown, txtCountry.KeyDown, txtBirthDay.KeyDown, txtBirthFrom.KeyDown, txtBirthTo.KeyDown, _
         txtMarried.KeyDown, txtAnniv.KeyDown, txtAnnFrom.KeyDown, txtAnnTo.KeyDown, txtEntry.KeyDown, txtEntryFrom.KeyDown, txtEntryTo.KeyDown, _
         txtDesc.KeyDown, txtDescText.KeyDown
        ' Keys.Next is Page Down, which applies the filter from any box. Escape closes the filter
        ' panel without applying it and gives focus back to the grid, and Up moves focus back one
        ' control by sending Shift+Tab.
        If e.KeyCode = Keys.Next Then
            btnFilterOk_Click(btnFilterOk, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Escape Then
            panelFilters.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : panelFooter.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' Each choice box passes the key code and its own comma-separated option list to
    ''' ChangeTextForAll. Enter (13) then moves to the next box in the fixed order status, city,
    ''' state, country, birthday, marriage, anniversary, entry, description.
    ''' </summary>
    Private Sub txtStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtStatus, "BOTH,ACTIVE,DEACTIVE,CONVERTED")
        If keyAscii = 13 Then txtCity.Focus()
    End Sub
    Private Sub txtCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtCity, "ALL,SELECTED")
        If keyAscii = 13 Then txtState.Focus()
    End Sub
    Private Sub txtState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtState.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtState, "ALL,SELECTED")
        If keyAscii = 13 Then txtCountry.Focus()
    End Sub
    Private Sub txtCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtCountry, "ALL,SELECTED")
        If keyAscii = 13 Then txtBirthDay.Focus()
    End Sub
    Private Sub txtBirthDay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBirthDay.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtBirthDay, "YES,NO")
        If keyAscii = 13 Then
            ' With YES the birthday range boxes come next; otherwise they are skipped and focus
            ' goes to the marriage choice.
            If txtBirthDay.Text = "YES" Then txtBirthFrom.Focus() Else txtMarried.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Visibility follows the text, so the reset in btnFilterOk_Click, which sets "NO", also hides
    ''' the range boxes.
    ''' </summary>
    Private Sub txtBirthDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBirthDay.TextChanged
        If txtBirthDay.Text = "YES" Then
            txtBirthFrom.Visible = True : txtBirthTo.Visible = True : Label10.Visible = True
        Else
            txtBirthFrom.Visible = False : txtBirthTo.Visible = False : Label10.Visible = False
        End If
    End Sub
    Private Sub txtBirthFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBirthFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then txtBirthTo.Focus()
    End Sub
    Private Sub txtBirthTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBirthTo.KeyPress
        If Asc(e.KeyChar) = 13 Then txtMarried.Focus()
    End Sub
    Private Sub txtMarried_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarried.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtMarried, "BOTH,UN-MARRIED,MARRIED")
        If keyAscii = 13 Then txtAnniv.Focus()
    End Sub
    Private Sub txtAnniv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnniv.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtAnniv, "NO,YES")
        If keyAscii = 13 Then
            ' Focus goes to the anniversary range only when YES is chosen, matching
            ' txtAnniv_TextChanged, which hides those boxes otherwise.
            If txtAnniv.Text = "YES" Then txtAnnFrom.Focus() Else txtEntry.Focus()
        End If
    End Sub
    Private Sub txtAnniv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnniv.TextChanged
        If txtAnniv.Text = "YES" Then
            txtAnnFrom.Visible = True : txtAnnTo.Visible = True : Label12.Visible = True
        Else
            txtAnnFrom.Visible = False : txtAnnTo.Visible = False : Label12.Visible = False
        End If
    End Sub
    Private Sub txtAnnFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnnFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then txtAnnTo.Focus()
    End Sub
    Private Sub txtAnnTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnnTo.KeyPress
        If Asc(e.KeyChar) = 13 Then txtEntry.Focus()
    End Sub
    Private Sub txtEntry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEntry.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtEntry, "ALL,BETWEEN,AFTER,BEFORE,AS ON")
        If keyAscii = 13 Then
            ' Every date mode except ALL needs a first date, so BETWEEN, AFTER, BEFORE and AS ON
            ' all go to txtEntryFrom; ALL skips to the description choice.
            If txtEntry.Text = "BETWEEN" Then
                txtEntryFrom.Focus()
            ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
                txtEntryFrom.Focus()
            Else : txtDesc.Focus()

            End If
        End If
    End Sub
    ''' <summary>
    ''' BETWEEN needs two dates and shows both boxes. AFTER, BEFORE and AS ON need one date and show
    ''' only txtEntryFrom. Any other text, including ALL, hides both.
    ''' </summary>
    Private Sub txtEntry_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntry.TextChanged
        If txtEntry.Text = "BETWEEN" Then
            txtEntryFrom.Visible = True : txtEntryTo.Visible = True
        ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
            txtEntryFrom.Visible = True : txtEntryTo.Visible = False
        Else : txtEntryFrom.Visible = False : txtEntryTo.Visible = False
        End If
    End Sub
    Private Sub txtEntryFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' This depends on txtEntry_TextChanged having set txtEntryTo.Visible, so Enter goes to
            ' the second date only in BETWEEN mode.
            If txtEntryTo.Visible Then txtEntryTo.Focus() Else txtDesc.Focus()
        End If
    End Sub
    Private Sub txtEntryTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryTo.KeyPress
        If Asc(e.KeyChar) = 13 Then txtDesc.Focus()
    End Sub
    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, keyAscii, txtDesc, "NOT REQ.,IN START,ANY WHERE,EXACT")
        If keyAscii = 13 Then
            ' NOT REQ. means no text search, so focus jumps straight to the OK button. Any other
            ' mode needs the search text next.
            If txtDesc.Text = "NOT REQ." Then btnFilterOk.Focus() Else txtDescText.Focus()
        End If
    End Sub
    ''' <summary>
    ''' CheckBox1 is shown and hidden together with the search text box.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        If txtDesc.Text = "NOT REQ." Then
            txtDescText.Visible = False : CheckBox1.Visible = False
        Else
            txtDescText.Visible = True : CheckBox1.Visible = True
        End If
    End Sub
    Private Sub txtDescText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescText.KeyPress
        If Asc(e.KeyChar) = 13 Then btnFilterOk.Focus()
    End Sub
    Private Sub btnFilterOk_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilterOk.Enter, btnFilterCancel.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub btnFilterOk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilterOk.Leave, btnFilterCancel.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnFilterOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterOk.Click
        ' Choosing ALL for city, state or country clears the matching stored list, so a list
        ' picked earlier does not carry into this load.
        If txtCity.Text = "ALL" Then myCityList = String.Empty
        If txtState.Text = "ALL" Then myStateList = String.Empty
        If txtCountry.Text = "ALL" Then myCountryList = String.Empty
        ' The boxes are reset to their defaults only after Load_Customers has run. Their
        ' TextChanged handlers then hide every range box, so the panel opens in its default state
        ' next time.
        Load_Customers()
        btnFilterCancel_Click(btnFilterCancel, New System.EventArgs)
        txtStatus.Text = "BOTH" : txtCity.Text = "ALL" : txtState.Text = "ALL" : txtCountry.Text = "ALL" : txtBirthDay.Text = "NO" : txtMarried.Text = "BOTH" : txtAnniv.Text = "NO" : txtEntry.Text = "ALL" : txtDesc.Text = "NOT REQ."
    End Sub
    ''' <summary>
    ''' The shadow and filter panels are hidden and the footer and grid are re-enabled, so the grid
    ''' can take focus again.
    ''' </summary>
    Private Sub btnFilterCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterCancel.Click
        panelShadow.Visible = False
        panelFilters.Visible = False : panelFooter.Enabled = True : DGV.Enabled = True : DGV.Focus()
    End Sub

#End Region

#Region " R E P O R T "

    ''' <summary>
    ''' All ten report-panel buttons share this focus highlight; btnRptAll_Leave restores white with
    ''' blue text.
    ''' </summary>
    Private Sub btnRptAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRptPrint.Enter, btnRptView.Enter, btnRptExcel.Enter, btnRptEmail.Enter, btnRptCancel.Enter, btnRptTelephoneBook.Enter, btnRptAddressBook.Enter, btnRptBirthday.Enter, btnRptAnniversary.Enter, btnRptLabel.Enter
        sender.backcolor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnRptAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRptPrint.Leave, btnRptView.Leave, btnRptExcel.Leave, btnRptEmail.Leave, btnRptCancel.Leave, btnRptTelephoneBook.Leave, btnRptAddressBook.Leave, btnRptBirthday.Leave, btnRptAnniversary.Leave, btnRptLabel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnRptAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnRptView.KeyDown, btnRptExcel.KeyDown, btnRptEmail.KeyDown, btnRptCancel.KeyDown, btnRptTelephoneBook.KeyDown, btnRptAddressBook.KeyDown, btnRptBirthday.KeyDown, btnRptAnniversary.KeyDown, btnRptLabel.KeyDown, btnRptPrint.KeyDown   'HIDE SHADOW , REPORT PANELS 
        If e.KeyCode = Keys.Escape Then btnRptCancel_Click(btnRptCancel, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Each of the four report-kind buttons sets the title in Label17 and the myReportType key that
    ''' Do_Report dispatches on. It then closes the menu, calls Shadow("rptPrint") and puts focus on
    ''' View, so Enter starts a preview.
    ''' </summary>
    Private Sub btnRptTelephoneBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptTelephoneBook.Click
        Label17.Text = "TELEPHONE BOOK"
        myReportType = "phonebook"
        panelShadow.Visible = False : panelMenu.Visible = False
        Shadow("rptPrint") : btnRptView.Focus()
    End Sub
    Private Sub btnRptAddressBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptAddressBook.Click
        Label17.Text = "ADDRESS BOOK"
        myReportType = "addressbook"
        panelShadow.Visible = False : panelMenu.Visible = False
        Shadow("rptPrint") : btnRptView.Focus()
    End Sub
    Private Sub btnRptBirthday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptBirthday.Click
        Label17.Text = "BIRTHDAYS"
        myReportType = "birthday"
        panelShadow.Visible = False : panelMenu.Visible = False
        Shadow("rptPrint") : btnRptView.Focus()
    End Sub
    Private Sub btnRptAnniversary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptAnniversary.Click
        Label17.Text = "ANNIVERSARIES"
        myReportType = "anniversary"
        panelShadow.Visible = False : panelMenu.Visible = False
        Shadow("rptPrint") : btnRptView.Focus()
    End Sub

    ''' <summary>
    ''' mePrint carries the output mode into Do_Report, which passes it on to the chosen report
    ''' routine.
    ''' </summary>
    Private Sub btnRptView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptView.Click
        mePrint = "view" : Do_Report()
    End Sub
    Private Sub btnRptPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptPrint.Click
        mePrint = "print" : Do_Report()
    End Sub
    Private Sub btnRptExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptExcel.Click
        mePrint = "excel" : Do_Report()
    End Sub
    Private Sub btnRptEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptEmail.Click
        ' Before running, email hides the print panel and re-enables the grid and footer panels,
        ' which the other three modes do not do here.
        mePrint = "email" : panelRptPrint.Visible = False : panelShadow.Visible = False : panelDGV.Enabled = True : panelFooter.Enabled = True : Do_Report()
    End Sub

    Private Sub btnRptCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRptCancel.Click
        panelShadow.Visible = False : panelMenu.Visible = False : panelRptPrint.Visible = False : panelDGV.Enabled = True : panelFooter.Enabled = True : DGV.Enabled = True : DGV.Focus()
    End Sub

    ''' <summary>
    ''' Do_Report disables the form and paints the wait screens before running the report. The
    ''' repeated Refresh calls make them appear even though the report work runs on the same thread.
    ''' </summary>
    Public Sub Do_Report()
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()

        ' A myReportType that matches none of the four keys runs no report, but the wait forms are
        ' still closed.
        If myReportType = "phonebook" Then
            Report_LEDGER_PHONEBOOK(mePrint)
        ElseIf myReportType = "addressbook" Then
            Report_LEDGER_ADDRESSBOOK(mePrint)
        ElseIf myReportType = "birthday" Then
            Report_LEDGER_BIRTHDAY(mePrint)
        ElseIf myReportType = "anniversary" Then
            Report_LEDGER_ANNIVERSARY(mePrint)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        ' Only excel and print re-enable the form and refocus the grid here. After view or email,
        ' Me.Enabled is still False when this method returns.
        If mePrint = "excel" Or mePrint = "print" Then
            Me.Focus()
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

#End Region

End Class
