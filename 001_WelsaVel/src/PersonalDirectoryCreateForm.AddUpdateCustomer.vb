' Handles the member entry form's lookup pickers, date clean-up and the two database writes for
' the members table. Pressing space in an empty lookup box disables this form, opens a new
' selection list form tied to one column of members, and shows a shadow form aligned to it; the
' list form is given this form and the textbox to focus. Add_Customer and Update_Customer fill the
' same positional OleDb parameters from the textboxes. Add_Customer first sets the shared cid
' field to the next free number, while Update_Customer uses whatever cid already holds. Both set
' anychangeindata and meAddNew only after the command succeeds.
Imports System.Data.OleDb

Partial Public Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Asc 32 is the space key, and the picker opens only when the box is empty or holds only
    ''' spaces, so a space typed after real text is entered normally. sltIndex and IndexShadow are
    ''' raised before use, so each picker and its shadow take the next slot in the shared
    ''' newSelectionListForm and newShadowForm arrays. Setting e.Handled stops the space from
    ''' reaching the box. This handler never re-enables the form.
    ''' </summary>
    Private Sub txtHCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHCity.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtHCity.Text.Trim.Length = 0 Then
            ' Disabling the whole form blocks input to it while the picker is open.
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            ' The list reads the hcity column of members; its title says DISTRICT although the
            ' column is hcity.
            newSelectionListForm(sltIndex).myFieldName = "hcity"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtHCity
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DISTRICT"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            ' The shadow is shown first, then aligned to the list form.
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            ' Focus moves to the list form's DGV control so the keyboard drives the list rather
            ' than this form.
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same picker sequence as txtHCity, bound to the state column.
    ''' </summary>
    Private Sub txtState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtState.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtState.Text.Trim.Length = 0 Then
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "state"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtState
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same picker sequence, bound to the hstate column; it shares the SELECT STATE title with
    ''' txtState.
    ''' </summary>
    Private Sub txtHState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHState.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtHState.Text.Trim.Length = 0 Then
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "hstate"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtHState
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same picker sequence, bound to the country column.
    ''' </summary>
    Private Sub txtCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtCountry.Text.Trim.Length = 0 Then
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "country"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtCountry
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same picker sequence, bound to the hcountry column.
    ''' </summary>
    Private Sub txtHCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHCountry.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtHCountry.Text.Trim.Length = 0 Then
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "hcountry"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtHCountry
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A value IsDate rejects, such as "abc", is blanked instead of cancelling validation, so focus
    ''' can still leave the box. A blank date is later written as DBNull by Add_Customer and
    ''' Update_Customer. IsDate follows the current culture, so the accepted formats depend on the
    ''' machine's settings.
    ''' </summary>
    Private Sub txtDOB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDOB.Validating
        If IsDate(txtDOB.Text) = False Then
            txtDOB.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same blank-on-invalid rule for the anniversary date box.
    ''' </summary>
    Private Sub txtAnnDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAnnDate.Validating
        If IsDate(txtAnnDate.Text) = False Then
            txtAnnDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same blank-on-invalid rule for the date-added box, which feeds the edate column.
    ''' </summary>
    Private Sub txtDateAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateAdd.Validating
        If IsDate(txtDateAdd.Text) = False Then
            txtDateAdd.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker sequence, bound to the dsc column, which is also where txtQuery1 is saved.
    ''' </summary>
    Private Sub txtQuery1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuery1.KeyPress
        If Asc(e.KeyChar) = 32 AndAlso txtQuery1.Text.Trim.Length = 0 Then
            Me.Enabled = False

            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "dsc"
            newSelectionListForm(sltIndex).myTableName = "members"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtQuery1
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY1"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()

            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Inserts one members row built from every textbox plus myLedgerCode and myMrCode, using a new
    ''' cid. Errors are shown in a message box and not rethrown, so callers cannot tell success from
    ''' failure except through the flags set at the end.
    ''' </summary>
    Private Sub Add_Customer()

        Try
            ' Nothing is replaced with an empty string so the lcode parameter always carries a
            ' string value.
            If Me.myLedgerCode Is Nothing Then
                Me.myLedgerCode = String.Empty
            End If

            If myMrCode Is Nothing Then
                myMrCode = String.Empty
            End If
            ' 101 is the cid used when members has no rows. Otherwise the highest existing cid
            ' plus one is used; for example, a top cid of 250 gives 251.
            cid = 101
            Using cn2 As New OleDbConnection
            cn2.ConnectionString = connectionString
            cn2.Open()
            ' Sorting descending and taking the first row yields the current maximum cid.
            Dim smSql1 As String = "select top 1 cid from members order by cid desc"
            Dim da1 As New OleDbDataAdapter(smSql1, cn2)
            Dim ds1 As New DataSet
            da1.Fill(ds1, "cust")
            If ds1.Tables("cust").Rows.Count > 0 Then
                ' Val turns the cell into a number; a non-numeric value reads as 0, which would
                ' give cid 1.
                cid = Val(ds1.Tables("cust").Rows(0)("cid")) + 1
            End If

            Dim cm As New OleDbCommand
            cm.Connection = cn2
            ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls below
            ' must stay in the same order as this column list. The @ names are labels only.
            cm.CommandText = "insert into members(cid,status,code,precname,cname,mobile,phone,email,so,prefname,fname,add1,add2,post,tehsil,city ,state ,country,prehcname,hcname,prehfname,hfname,hadd1,hadd2,hpost,htehsil,hcity ,hstate ,hcountry ,lcode ,mrcode ,dob ,married ,anndate,edate ,dsc ,mf1 ,mf2 ,mf3 ,mf4 ,mf5 ,mf6 ,mf7 ,mf8 ,mf9 ,mf10) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cm.Parameters.AddWithValue("@cid", cid)
            cm.Parameters.AddWithValue("@status", txtStatus.Text)
            ' Val gives a Double. For example "12abc" becomes 12 and an empty box becomes 0.
            cm.Parameters.AddWithValue("@code", Val(txtCode.Text))
            cm.Parameters.AddWithValue("@precname", txtPreCname.Text)
            cm.Parameters.AddWithValue("@cname", txtCname.Text)
            cm.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cm.Parameters.AddWithValue("@phone", txtPhone.Text)
            cm.Parameters.AddWithValue("@email", txtEmail.Text)
            cm.Parameters.AddWithValue("@so", txtSO.Text)
            cm.Parameters.AddWithValue("@prefname", txtPreFname.Text)
            cm.Parameters.AddWithValue("@fname", txtFname.Text)
            cm.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cm.Parameters.AddWithValue("@add2", txtAdd2.Text)
            cm.Parameters.AddWithValue("@post", txtPost.Text)
            cm.Parameters.AddWithValue("@tehsil", txtTehsil.Text)
            cm.Parameters.AddWithValue("@city", txtCity.Text)
            cm.Parameters.AddWithValue("@state", txtState.Text)
            cm.Parameters.AddWithValue("@country", txtCountry.Text)
            cm.Parameters.AddWithValue("@prehcname", txtPreHCname.Text)
            cm.Parameters.AddWithValue("@hcname", txtHCname.Text)
            cm.Parameters.AddWithValue("@prehfname", txtPreHFname.Text)
            cm.Parameters.AddWithValue("@hfname", txtHFname.Text)
            cm.Parameters.AddWithValue("@hadd1", txtHAdd1.Text)
            cm.Parameters.AddWithValue("@hadd2", txtHAdd2.Text)
            cm.Parameters.AddWithValue("@hpost", txtHPost.Text)
            cm.Parameters.AddWithValue("@htehsil", txtHTehsil.Text)
            cm.Parameters.AddWithValue("@hcity", txtHCity.Text)
            cm.Parameters.AddWithValue("@hstate", txtHState.Text)
            cm.Parameters.AddWithValue("@hcountry", txtHCountry.Text)
            cm.Parameters.AddWithValue("@lcode", myLedgerCode)
            cm.Parameters.AddWithValue("@mrcode", myMrCode)
            ' Dates that IsDate rejects, blank ones included, are stored as NULL. Valid ones are
            ' converted with Convert.ToDateTime, which uses the same culture rules.
            If IsDate(txtDOB.Text) = False Then
                cm.Parameters.AddWithValue("@dob", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDOB.Text))
            End If
            cm.Parameters.AddWithValue("@married", txtMarried.Text)
            If IsDate(txtAnnDate.Text) = False Then
                cm.Parameters.AddWithValue("@anndate", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@anndate", Convert.ToDateTime(txtAnnDate.Text))
            End If
            If IsDate(txtDateAdd.Text) = False Then
                cm.Parameters.AddWithValue("@edate", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cm.Parameters.AddWithValue("@dsc", txtQuery1.Text)
            ' mf1 through mf10 are always written as empty strings; no box on this form supplies
            ' them.
            cm.Parameters.AddWithValue("@mf1", "")
            cm.Parameters.AddWithValue("@mf2", "")
            cm.Parameters.AddWithValue("@mf3", String.Empty)
            cm.Parameters.AddWithValue("@mf4", String.Empty)
            cm.Parameters.AddWithValue("@mf5", String.Empty)
            cm.Parameters.AddWithValue("@mf6", String.Empty)
            cm.Parameters.AddWithValue("@mf7", String.Empty)
            cm.Parameters.AddWithValue("@mf8", String.Empty)
            cm.Parameters.AddWithValue("@mf9", String.Empty)
            cm.Parameters.AddWithValue("@mf10", String.Empty)
            ' cn2.Close is also covered by the Using block, which disposes the connection if
            ' ExecuteNonQuery throws.
            cm.ExecuteNonQuery()
            cn2.Close()
            End Using
            ' Execution reaches these flags only if the insert succeeded, because any exception
            ' jumps to the Catch.
            anychangeindata = "yes"
            meAddNew = "yes"
        Catch ex As Exception
            ' ex.ToString shows the full exception text, stack trace included. The flags stay
            ' unchanged on failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every column of the members row whose cid equals the current cid field. The row
    ''' count from ExecuteNonQuery is not checked, so a cid that matches no row passes silently.
    ''' Null and error handling match Add_Customer.
    ''' </summary>
    Private Sub Update_Customer()
        Try
            If Me.myLedgerCode Is Nothing Then
                Me.myLedgerCode = String.Empty
            End If

            If myMrCode Is Nothing Then
                myMrCode = String.Empty
            End If
            Using cn2 As New OleDbConnection
            cn2.ConnectionString = connectionString
            cn2.Open()
            Dim cm As New OleDbCommand
            cm.Connection = cn2
            ' The placeholders are positional. The cid for the WHERE clause is the last ?, so its
            ' parameter must be added after all the SET values.
            cm.CommandText = "update members set status=?,code=?,precname=?,cname=?,mobile=?,phone=?,email=?,so=?,prefname=?,fname=?,add1=?,add2=?,post=?,tehsil=?,city =?,state =?,country =?,prehcname=?,hcname=?,prehfname=?,hfname=?,hadd1=?,hadd2=?,hpost=?,htehsil=?,hcity =?,hstate =?,hcountry =?,lcode =?,mrcode =?,dob =?,married =?,anndate=?,edate =?,dsc =?,mf1 =?,mf2 =?,mf3 =?,mf4 =?,mf5 =?,mf6 =?,mf7 =?,mf8 =?,mf9 =?,mf10=? where cid=?"
            cm.Parameters.AddWithValue("@status", txtStatus.Text)
            cm.Parameters.AddWithValue("@code", Val(txtCode.Text))
            cm.Parameters.AddWithValue("@precname", txtPreCname.Text)
            cm.Parameters.AddWithValue("@cname", txtCname.Text)
            cm.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cm.Parameters.AddWithValue("@phone", txtPhone.Text)
            cm.Parameters.AddWithValue("@email", txtEmail.Text)
            cm.Parameters.AddWithValue("@so", txtSO.Text)
            cm.Parameters.AddWithValue("@prefname", txtPreFname.Text)
            cm.Parameters.AddWithValue("@fname", txtFname.Text)
            cm.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cm.Parameters.AddWithValue("@add2", txtAdd2.Text)
            cm.Parameters.AddWithValue("@post", txtPost.Text)
            cm.Parameters.AddWithValue("@tehsil", txtTehsil.Text)
            cm.Parameters.AddWithValue("@city", txtCity.Text)
            cm.Parameters.AddWithValue("@state", txtState.Text)
            cm.Parameters.AddWithValue("@country", txtCountry.Text)
            cm.Parameters.AddWithValue("@prehcname", txtPreHCname.Text)
            cm.Parameters.AddWithValue("@hcname", txtHCname.Text)
            cm.Parameters.AddWithValue("@prehfname", txtPreHFname.Text)
            cm.Parameters.AddWithValue("@hfname", txtHFname.Text)
            cm.Parameters.AddWithValue("@hadd1", txtHAdd1.Text)
            cm.Parameters.AddWithValue("@hadd2", txtHAdd2.Text)
            cm.Parameters.AddWithValue("@hpost", txtHPost.Text)
            cm.Parameters.AddWithValue("@htehsil", txtHTehsil.Text)
            cm.Parameters.AddWithValue("@hcity", txtHCity.Text)
            cm.Parameters.AddWithValue("@hstate", txtHState.Text)
            cm.Parameters.AddWithValue("@hcountry", txtHCountry.Text)
            cm.Parameters.AddWithValue("@lcode", myLedgerCode)
            cm.Parameters.AddWithValue("@mrcode", myMrCode)
            If IsDate(txtDOB.Text) = False Then
                cm.Parameters.AddWithValue("@dob", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDOB.Text))
            End If
            cm.Parameters.AddWithValue("@married", txtMarried.Text)
            If IsDate(txtAnnDate.Text) = False Then
                cm.Parameters.AddWithValue("@anndate", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@anndate", Convert.ToDateTime(txtAnnDate.Text))
            End If
            If IsDate(txtDateAdd.Text) = False Then
                cm.Parameters.AddWithValue("@edate", DBNull.Value)
            Else
                cm.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cm.Parameters.AddWithValue("@dsc", txtQuery1.Text)
            cm.Parameters.AddWithValue("@mf1", "")
            cm.Parameters.AddWithValue("@mf2", "")
            cm.Parameters.AddWithValue("@mf3", String.Empty)
            cm.Parameters.AddWithValue("@mf4", String.Empty)
            cm.Parameters.AddWithValue("@mf5", String.Empty)
            cm.Parameters.AddWithValue("@mf6", String.Empty)
            cm.Parameters.AddWithValue("@mf7", String.Empty)
            cm.Parameters.AddWithValue("@mf8", String.Empty)
            cm.Parameters.AddWithValue("@mf9", String.Empty)
            cm.Parameters.AddWithValue("@mf10", String.Empty)
            ' Added last to line up with the final ? in the WHERE clause; moving it earlier would
            ' shift every value into the wrong column.
            cm.Parameters.AddWithValue("@cid", cid)
            cm.ExecuteNonQuery()
            cn2.Close()
            End Using
            anychangeindata = "yes"
            ' meAddNew is set to "yes" after an update as well as after an insert.
            meAddNew = "yes"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Makes the named panel visible, then gives panelShadow the same size and offsets it 15 pixels
    ''' right and down to form a drop shadow. Only "print", "save" and "msg" are recognised; any
    ''' other string changes nothing.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "print" Then
            panelPrint.Visible = True
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Visible = True
        ElseIf pnl = "save" Then
            panelSave.Visible = True
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Visible = True
        ElseIf pnl = "msg" Then
            panelMessage.Visible = True
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves the View, Print, Save Yes and Save No buttons. sender is typed Object, so
    ''' ForeColor and BackColor are resolved late-bound at run time. Gaining focus switches to white
    ''' text on blue.
    ''' </summary>
    Private Sub btnSaveYes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Enter, btnSaveYes.Enter, btnPrint.Enter, btnSaveNo.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Losing focus restores blue text on white, undoing the Enter handler for the same four
    ''' buttons.
    ''' </summary>
    Private Sub btnSaveYes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Leave, btnSaveYes.Leave, btnPrint.Leave, btnSaveNo.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

End Class
