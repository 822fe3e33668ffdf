' Builds a members query from the filter panel, the picker lists, the group mapping mode and the
' stored search index, then fills myDt and binds it to DGV. The form is disabled for the whole
' load, with a please-wait form and its shadow drawn on top. An empty result opens the create form
' in "new" mode and leaves this form disabled. The Enter and Leave handlers for DGV and DGV_Power
' swap selection colours and the status bar hints, so the focused grid stands out.
Imports System.Data
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http
Imports CaldaTro.CommonModules.CommonUserMsgBoxHandler
Imports System.Data.SqlClient
Imports CaldaTro.ModelDefinitions.DataBinder
Imports CaldaTro.ModelDefinitions
Imports CaldaTro
Imports CyvaVio
Imports System.Net.Mail
Imports WelsaVel.CommonModules

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

#Region " MEMBER FUNCTIONS "
    ''' <summary>
    ''' Called again after every filter, index or mapping change, as the F4 and F5 key handlers do.
    ''' Placeholders are positional "?" marks, so each AddWithValue must follow the order in which
    ''' its "?" appears in CommandText, and parameter names play no part in matching.
    ''' </summary>
    Public Sub Load_Members()
        ' Turned back on at the end, unless the create form was opened for an empty result.
        Enabled = False
        pleasewaitform.lblMsg1.Text = "Loading List"
        WaitShadow.Close()
        WaitShadow.Show()
        ' ShadoAlign positions the shadow against the wait form, just as the key handler does with
        ' its pickers.
        WaitShadow.ShadoAlign(pleasewaitform)
        ' The query below runs on the UI thread, so these Refresh calls paint the wait message
        ' before the form stops responding.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()
        Dim MyCon As New OleDbConnection
        Dim createShown As Boolean
        Try
            MyCon.ConnectionString = connectionString
            MyCon.Open()
            Dim MyCmd As New OleDbCommand
            MyCmd.Connection = MyCon

            ' Rows with an empty cname never appear, and every later clause starts with AND so it
            ' can simply be appended.
            MyCmd.CommandText = "select * from members where cname<>'' "

            ' "BOTH" means no status filter, so no parameter is added.
            If txtStatus.Text <> "BOTH" Then
                MyCmd.CommandText = MyCmd.CommandText + " AND status=? "
                MyCmd.Parameters.AddWithValue("@status", txtStatus.Text)
            End If

            ' Dates are typed as five characters, day first, and turned into month*100+day. For
            ' example "25/12" gives Mid(4,2)=12 and Mid(1,2)=25, so 1225. Either bound is skipped
            ' unless its text is exactly 5 characters long.
            If txtBirthDay.Text = "YES" Then
                If txtBirthFrom.Text.Trim.Length = 5 Then
                    ' Both bounds must hold, so a range works only when From is not later in the
                    ' year than To.
                    MyCmd.CommandText = MyCmd.CommandText & " and (month(dob)*100+day(dob))>=" & (Val(Mid(txtBirthFrom.Text, 4, 2)) * 100 + Val(Mid(txtBirthFrom.Text, 1, 2))) & " "
                End If
                If txtBirthTo.Text.Trim.Length = 5 Then
                    MyCmd.CommandText = MyCmd.CommandText & " and (month(dob)*100+day(dob))<=" & (Val(Mid(txtBirthTo.Text, 4, 2)) * 100 + Val(Mid(txtBirthTo.Text, 1, 2))) & " "
                End If
            End If

            ' Any other value adds no marital filter.
            If txtMarried.Text = "MARRIED" Then
                MyCmd.CommandText = MyCmd.CommandText + " and married='MARRIED' "
            ElseIf txtMarried.Text = "UN-MARRIED" Then
                MyCmd.CommandText = MyCmd.CommandText + " and married='UN-MARRIED' "
            End If

            ' Works the same way as the birthday range, but on anndate.
            If txtAnniv.Text = "YES" Then
                If txtAnnFrom.Text.Trim.Length = 5 Then
                    MyCmd.CommandText = MyCmd.CommandText & " and (month(anndate)*100+day(anndate))>=" & (Val(Mid(txtAnnFrom.Text, 4, 2)) * 100 + Val(Mid(txtAnnFrom.Text, 1, 2))) & " "
                End If
                If txtAnnTo.Text.Trim.Length = 5 Then
                    MyCmd.CommandText = MyCmd.CommandText & " and (month(anndate)*100+day(anndate))<=" & (Val(Mid(txtAnnTo.Text, 4, 2)) * 100 + Val(Mid(txtAnnTo.Text, 1, 2))) & " "
                End If
            End If

            If txtDescText.Text.Trim.Length > 0 Then
                If txtDesc.Text = "IN START" Then
                    ' The prefix length comes from the trimmed text. For example "ab" gives
                    ' left(dsc,2)=?. Any other txtDesc value adds nothing.
                    MyCmd.CommandText = MyCmd.CommandText & " AND left(dsc," & Len(txtDescText.Text.Trim) & ")=? "
                    MyCmd.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "EXACT" Then
                    MyCmd.CommandText = MyCmd.CommandText + " AND dsc=? "
                    MyCmd.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "ANY WHERE" Then
                    MyCmd.CommandText = MyCmd.CommandText + " AND dsc LIKE ? "
                    MyCmd.Parameters.AddWithValue("@dsc", "%" & txtDescText.Text.Trim & "%")
                End If
            End If

            ' BETWEEN adds each bound only if its text parses as a date. AFTER, BEFORE and AS ON
            ' use only txtEntryFrom. The "@edate" name repeats, but only position matters.
            If txtEntry.Text <> "ALL" Then
                If txtEntry.Text = "BETWEEN" Then
                    If IsDate(txtEntryFrom.Text) Then
                        MyCmd.CommandText = MyCmd.CommandText + " and edate>=? "
                        MyCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                    If IsDate(txtEntryTo.Text) Then
                        MyCmd.CommandText = MyCmd.CommandText + " and edate<=? "
                        MyCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryTo.Text))
                    End If
                ElseIf txtEntry.Text = "AFTER" Then
                    If IsDate(txtEntryFrom.Text) Then
                        MyCmd.CommandText = MyCmd.CommandText + " and edate>=? "
                        MyCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "BEFORE" Then
                    If IsDate(txtEntryFrom.Text) Then
                        MyCmd.CommandText = MyCmd.CommandText + " and edate<=? "
                        MyCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "AS ON" Then
                    If IsDate(txtEntryFrom.Text) Then
                        MyCmd.CommandText = MyCmd.CommandText + " and edate=? "
                        MyCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                End If
            End If

            ' Each list is inserted as it stands inside IN(...), so it must already be valid SQL
            ' list text. A Nothing or empty list adds no clause.
            If myPostList IsNot Nothing AndAlso myPostList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND post in(" + myPostList + ") "
            End If

            If myTehSilList IsNot Nothing AndAlso myTehSilList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND tehsil in(" + myTehSilList + ") "
            End If

            If myCityList IsNot Nothing AndAlso myCityList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND city in(" + myCityList + ") "
            End If

            If myStateList IsNot Nothing AndAlso myStateList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND state in(" + myStateList + ") "
            End If

            If myCountryList IsNot Nothing AndAlso myCountryList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND country in(" + myCountryList + ") "
            End If

            If myDscList IsNot Nothing AndAlso myDscList.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND dsc in(" + myDscList + ") "
            End If

            ' myQuery2 filters column mf1 and myQuery3 filters column mf2.
            If myQuery2 IsNot Nothing AndAlso myQuery2.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND mf1 in(" + myQuery2 + ") "
            End If

            If myQuery3 IsNot Nothing AndAlso myQuery3.Length > 0 Then
                MyCmd.CommandText = MyCmd.CommandText + " AND mf2 in(" + myQuery3 + ") "
            End If

            ' These clauses apply only with a positive myGroupCode. The "all" mode, or a code of
            ' zero or below, leaves group mapping unfiltered.
            If myGroupMember = "mapped" Then
                If myGroupCode <> 0 AndAlso myGroupCode > 0 Then
                    MyCmd.CommandText = MyCmd.CommandText + " AND cid in(select mcode from memberMapping where gcode=" & myGroupCode & ") "
                End If
            ElseIf myGroupMember = "unmapped" Then
                If myGroupCode <> 0 AndAlso myGroupCode > 0 Then
                    MyCmd.CommandText = MyCmd.CommandText + " AND cid not in(select mcode from memberMapping where gcode=" & myGroupCode & ") "
                End If
            End If

            ' Each earlier clause ends with a space, so "order by" can be appended with none. A
            ' and N both sort by cname. Any other value leaves the order up to the database.
            If uset_CustomerIndex = "A" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by cname"
            ElseIf uset_CustomerIndex = "N" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by cname"
            ElseIf uset_CustomerIndex = "F" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by fname"
            ElseIf uset_CustomerIndex = "T" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by city"
            ElseIf uset_CustomerIndex = "M" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by mobile"
            ElseIf uset_CustomerIndex = "C" Then
                MyCmd.CommandText = MyCmd.CommandText + "order by code"
            End If

            Dim DataAd As New OleDbDataAdapter(MyCmd)

            ' A fresh table replaces myDt, the table that the F3 edit handler selects rows from.
            myDt = New DataTable
            DataAd.Fill(myDt)
            MyCon.Close()
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
            ' Alternate rows get the form colour lightened by 5 in each channel. For example a
            ' back colour of 240,240,240 gives 245,245,245.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            ' Binding the empty table still clears the old rows. createShown keeps the form
            ' disabled after the Finally-style steps below.
            If myDt.Rows.Count = 0 Then
                DGV.DataSource = myDt
                Enabled = False
                createShown = True
                PersonalDirectoryCreateForm.meLoadAs = "new"
                PersonalDirectoryCreateForm.meLoadFrom = Name
                PersonalDirectoryCreateForm.Show()
                PersonalDirectoryCreateForm.txtStatus.Focus()
            Else

                DGV.DataSource = myDt
                Dim i As Integer
                Dim idtcolumn As DataGridViewColumn
                ' Every bound column is hidden first. Only the check column and the five columns
                ' named below are then shown.
                For i = 0 To DGV.Columns.Count - 1 Step 1
                    DGV.Columns(i).Visible = False
                Next
                idtcolumn = New DataGridViewCheckBoxColumn
                idtcolumn.Name = "check"
                DGV.Columns.Add(idtcolumn)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0

                DGV.Columns("code").Visible = True
                DGV.Columns("code").DisplayIndex = 1
                ' The check column takes 30 pixels, so code is narrowed by 30 to line up with
                ' lblCode. Each other column takes its header label's width.
                DGV.Columns("code").Width = lblCode.Width - 30

                DGV.Columns("cname").Visible = True
                DGV.Columns("cname").DisplayIndex = 2
                DGV.Columns("cname").Width = lblName.Width

                DGV.Columns("fname").Visible = True
                DGV.Columns("fname").DisplayIndex = 3
                DGV.Columns("fname").Width = lblFName.Width

                DGV.Columns("city").Visible = True
                DGV.Columns("city").DisplayIndex = 4
                DGV.Columns("city").Width = lblCity.Width

                DGV.Columns("mobile").Visible = True
                DGV.Columns("mobile").DisplayIndex = 5
                DGV.Columns("mobile").Width = lblMobile.Width

                ' Safe here because this branch runs only when there is at least one row.
                DGV.CurrentCell = DGV.Rows(0).Cells("cname")
                DGV.Focus()
            End If

            lblCount.Text = DGV.Rows.Count

        Catch ex As Exception
            ' On failure the full exception text is shown and the connection closed. The wait form
            ' is still removed after this.
            MsgBox(ex.ToString)
            MyCon.Close()

        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
        ' The form stays disabled only while the create form opened for an empty result is
        ' showing.
        Enabled = Not createShown
        DGV.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' Blue on white marks DGV as the active grid. When opened from the group list, the only hint
    ''' shown is F4.
    ''' </summary>
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        sender.DefaultCellStyle.SelectionBackColor = Color.Blue
        sender.DefaultCellStyle.SelectionForeColor = Color.White

        If meLoadFrom = PersonalDirectoryGroupListForm.Name Then
            MainMdi.ssCommand.Text = "F4-Change"
        Else
            ' The F11 hint is added only when meLoadAs equals the group list form's name.
            MainMdi.ssCommand.Text = "F2-Create  F3-Edit  F5-Index  F6-Post  F7-District  F8-State  F9-Country  F10-Filter" & IIf(meLoadAs = PersonalDirectoryGroupListForm.Name, "  F11-All", "")
        End If
    End Sub

    ''' <summary>
    ''' When focus leaves, the colours are inverted so the selected row stays visible but looks
    ''' inactive. The hint text is also cleared.
    ''' </summary>
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        sender.DefaultCellStyle.SelectionBackColor = Color.White
        sender.DefaultCellStyle.SelectionForeColor = Color.Blue
        MainMdi.ssCommand.Text = ""
    End Sub

    ''' <summary>
    ''' While DGV_Power has focus, the main grid's current row is drawn with red selection text.
    ''' DGV_Power_Leave restores it to white.
    ''' </summary>
    Private Sub DGV_Power_Enter(sender As Object, e As EventArgs) Handles DGV_Power.Enter
        sender.DefaultCellStyle.SelectionBackColor = Color.Blue
        sender.DefaultCellStyle.SelectionForeColor = Color.White
        MainMdi.ssCommand.Text = "F2-Create Power   F3-Edit Power"
        If DGV.CurrentRow IsNot Nothing Then DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.SelectionForeColor = Color.Red
    End Sub

    Private Sub DGV_Power_Leave(sender As Object, e As EventArgs) Handles DGV_Power.Leave
        sender.DefaultCellStyle.SelectionBackColor = BackColor
        sender.DefaultCellStyle.SelectionForeColor = Color.Red
        MainMdi.ssCommand.Text = ""
        If DGV.CurrentRow IsNot Nothing Then DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

End Class
