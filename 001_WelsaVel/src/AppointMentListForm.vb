' Lists one user's appointments for a single day from the CALENDER table and lets the user add,
' edit and delete them through an overlay panel. Load sizes and colours the form, then
' getAppointments builds the grid columns and fills rows that match myCurrDate, the current user
' and misc1 'aptm'. F2 opens the panel in "new" mode, and F3 or Enter opens it in "edit" mode,
' with the mode kept in meAs and the row's serial in mySrno. Enter on the last field saves through
' Update_Appointments and reloads the grid. Escape on the grid refreshes the calendar form and
' closes this one. myCurrDate needs to hold the chosen day before the form loads, because both the
' query and the default start text read it.
Imports System.Data.OleDb

Public Class AppointMentListForm
    ''' <summary>
    ''' Palette copied from the global colour settings in AlignMe. Create_Column reads it for the
    ''' grid style, so AlignMe has to run before getAppointments.
    ''' </summary>
    Dim myColor As New Colors
    Public myCurrDate As Date
    Public myDateFrom As Date
    Public myDateTo As Date
    ''' <summary>
    ''' Holds "new" or "edit". Update_Appointments inserts a row when it is "new" and otherwise
    ''' updates the row whose serial is mySrno.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' Serial of the grid row picked by F3/Enter (for editing) or by Delete.
    ''' </summary>
    Dim mySrno As Double

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Order matters: Create_Column, called from getAppointments, copies label widths and colours
    ''' that AlignMe sets.
    ''' </summary>
    Private Sub AppointMentListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        getAppointments()
    End Sub
    Private Sub AlignMe()
        Load_Color_From_ColorMenu(ColorMenu.Window2)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = myColor.colorMybaseBack
        Dim mycols As Integer
        ' The form is 100 px narrower and 50 px shorter than the main area, and centred in it. For
        ' example, mainwidth 1300 gives Width 1200 and Left 50.
        Me.Width = mainwidth - 100
        Me.Height = mainheight2 - 50
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Height = Me.Height - panelMain.Top
        panelMain.Width = Me.Width

        panelHeader.Top = -2
        panelHeader.Left = -1
        panelHeader.Width = Me.Width + 2
        ' Counts how many 25 px rows fit so the grid height is a whole number of rows, matching
        ' RowTemplate.Height in Create_Column. The Double result is rounded when stored. Example:
        ' panelMain 600 and header 60 give 520/25 = 20.8, which becomes 21. The grid is then 525
        ' high, with Top 60 + (540 - 525)/2 = 67.5, stored as 68.
        mycols = (panelMain.Height - panelHeader.Height - 20) / 25
        DGV.Left = 5
        DGV.Width = Me.Width - 10
        DGV.Height = mycols * 25
        DGV.Top = panelHeader.Height + (panelMain.Height - panelHeader.Height - DGV.Height) / 2

        ' Header labels act as column headings. Topic and description are placed from the left;
        ' alert, start, duration, status and type are placed leftwards from the right edge.
        ' Description takes whatever width remains. Create_Column copies these widths so the cells
        ' line up under the labels.
        lblTopic.Left = 6
        lblDesc.Left = lblTopic.Left + lblTopic.Width
        lblAlert.Left = Me.Width - lblAlert.Width - 5
        lblStartTime.Left = lblAlert.Left - lblStartTime.Width
        lblDuration.Left = lblStartTime.Left - lblDuration.Width
        lblStatus.Left = lblDuration.Left - lblStatus.Width

        lblType.Left = lblStatus.Left - lblType.Width

        lblDesc.Width = lblType.Left - lblDesc.Left

        txtStart.Text = Format(myCurrDate, "dd-MM-yyyy HH:mm:ss")
        panelApointment.Left = (Me.Width - panelApointment.Width) / 2
        panelApointment.Top = (Me.Height - panelApointment.Height) / 2
        ' The edit panel and its shadow stay hidden until shadow("apt") shows them.
        panelApointment.Visible = False
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds eight columns with empty header text, since the labels serve as headings. The
    ''' hidden srno column carries each row's serial for editing and deleting.
    ''' </summary>
    Private Sub Create_Column()
        DGV.Columns.Clear()
        DGV.Columns.Add("topic", "")
        DGV.Columns.Add("dsc", "")
        DGV.Columns.Add("type", "")
        DGV.Columns.Add("status", "")
        DGV.Columns.Add("duration", "")
        DGV.Columns.Add("start", "")
        DGV.Columns.Add("remind", "")
        DGV.Columns.Add("srno", "")

        DGV.Columns("srno").Visible = False
        DGV.Columns("topic").Visible = True
        DGV.Columns("topic").Width = lblTopic.Width
        DGV.Columns("topic").DisplayIndex = 0

        DGV.Columns("dsc").Visible = True
        DGV.Columns("dsc").Width = lblDesc.Width
        DGV.Columns("dsc").DisplayIndex = 1


        DGV.Columns("type").Visible = True
        DGV.Columns("type").Width = lblType.Width
        DGV.Columns("type").DisplayIndex = 2


        DGV.Columns("status").Visible = True
        DGV.Columns("status").Width = lblStatus.Width
        DGV.Columns("status").DisplayIndex = 3


        DGV.Columns("duration").Visible = True
        DGV.Columns("duration").Width = lblDuration.Width
        DGV.Columns("duration").DisplayIndex = 4


        DGV.Columns("start").Visible = True
        DGV.Columns("start").Width = lblStartTime.Width
        DGV.Columns("start").DisplayIndex = 5


        DGV.Columns("remind").Visible = True
        DGV.Columns("remind").Width = lblAlert.Width
        DGV.Columns("remind").DisplayIndex = 6


        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 4)
        ' Alternate rows are drawn 10 units lighter on each colour channel than the form
        ' background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R + 10, myColor.colorMybaseBack.G + 10, myColor.colorMybaseBack.B + 10))
        DGV.RowTemplate.Height = 25

    End Sub
    Private Sub getAppointments()

        Dim mycon As New OleDb.OleDbConnection
        Dim mysql As String
        mycon.ConnectionString = connectionStringLogin
        mycon.Open()

        Try
            Create_Column()
            ' OleDb binds ? markers by position, so the AddWithValue calls must stay in the same
            ' order as the markers; the parameter names are ignored.
            mysql = "select * from CALENDER where apdate=? and [user]=? and misc1='aptm' order by serial "

            Dim cmd As New OleDbCommand(mysql, mycon)
            cmd.Parameters.AddWithValue("@apdate", myCurrDate)
            cmd.Parameters.AddWithValue("@usr", currentuserID.ToString)
            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As New DataSet

            adp.Fill(ds, "apt")
            ' The connection is closed as soon as the data is filled. Closing it again in Finally
            ' has no effect on a connection that is already closed.
            mycon.Close()

            DGV.Rows.Clear()
            If ds.Tables("apt").Rows.Count > 0 Then
                For Each row As DataRow In ds.Tables("apt").Rows
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("topic").Value = row.Item("apointment")
                        .Cells("dsc").Value = row.Item("dsc")
                        .Cells("type").Value = row.Item("atype")
                        .Cells("status").Value = row.Item("status")
                        .Cells("duration").Value = row.Item("duration")
                        .Cells("start").Value = Format(row.Item("starttime"), "dd-MM-yyyy HH:mm")
                        .Cells("remind").Value = row.Item("reminder")
                        .Cells("srno").Value = row.Item("serial")
                    End With
                Next
            Else
                ' With no appointments, one blank row is added so the grid still has a current
                ' row. Its srno is empty, so Enter on it does not open the edit panel.
                DGV.Rows.Add()
            End If


        Catch ex As Exception
            ' On failure the exception text is shown, and the grid keeps whatever rows were added
            ' before the error.
            MsgBox(ex.ToString)
        Finally
            mycon.Close()
        End Try

    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            calenderform.Enabled = True
            ' Passes the month and year as zero-padded strings. Val of the "dd-MM-yyyy" text stops
            ' at the first dash, which leaves the day number; for example, "07-03-2024" gives 7.
            calenderform.update_calander(1, Format(Month(myCurrDate), "00"), Format(Year(myCurrDate), "0000"), Val(Format(myCurrDate, "dd-MM-yyyy")))
            calenderform.Recolor()
            calenderform.Focus()
            Me.Close()
            ShadowForm1.Close()
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 Then
            ' "new" mode fills defaults, with the start set to the listed day plus the current
            ' clock time, and disables the grid while the panel is open.
            meAs = "new"
            DGV.Enabled = False
            shadow("apt")
            txtTopic.Text = ""
            txtDes.Text = ""
            txtType.Text = "Meeting"
            txtStatus.Text = "Planned"
            txtDuration.Text = "05:00"
            txtStart.Text = Format(myCurrDate, "dd-MM-yyyy") & " " & Format(TimeOfDay, "HH:mm")
            txtReminder.Text = "15"
            txtTopic.Focus()
            Exit Sub


        ElseIf e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.Enter And DGV.Item("srno", DGV.CurrentRow.Index).Value IsNot Nothing) Then
            mySrno = Val(DGV.Item("srno", DGV.CurrentRow.Index).Value)
            meAs = "edit"
            DGV.Enabled = False
            shadow("apt")

            txtTopic.Text = DGV.Item("topic", DGV.CurrentRow.Index).Value
            txtDes.Text = DGV.Item("dsc", DGV.CurrentRow.Index).Value
            txtType.Text = DGV.Item("type", DGV.CurrentRow.Index).Value
            txtStatus.Text = DGV.Item("status", DGV.CurrentRow.Index).Value
            txtDuration.Text = DGV.Item("duration", DGV.CurrentRow.Index).Value
            txtStart.Text = DGV.Item("start", DGV.CurrentRow.Index).Value
            txtReminder.Text = DGV.Item("remind", DGV.CurrentRow.Index).Value
            txtTopic.Focus()
            ' Marking the key handled keeps the grid from acting on Enter itself.
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Delete Then
            reply = MsgBox("Delete Confirm.?", vbYesNo)
            If reply = vbYes Then
                ' The delete is limited to the chosen serial among 'aptm' rows, and the grid is
                ' then reloaded so the row disappears.
                mySrno = Val(DGV.Item("srno", DGV.CurrentRow.Index).Value)
                Dim adocon As New OleDbConnection
                adocon.ConnectionString = connectionStringLogin
                adocon.Open()
                Dim mysql5 As String
                Dim com5 As New OleDbCommand
                com5 = New OleDbCommand
                com5.Connection = adocon
                mysql5 = "delete from CALENDER where serial=? and misc1='aptm'"
                com5.CommandText = mysql5
                com5.Parameters.AddWithValue("@sr", mySrno)
                com5.ExecuteNonQuery()
                adocon.Close()
                getAppointments()
            End If

        End If
    End Sub

    ''' <summary>
    ''' All seven fields share these handlers, which highlight the focused field and restore normal
    ''' colours on leave. sender is late-bound.
    ''' </summary>
    Private Sub txtTopic_Enter(sender As Object, e As EventArgs) Handles txtTopic.Enter, txtDuration.Enter, txtStart.Enter, txtStatus.Enter, txtType.Enter, txtDes.Enter, txtReminder.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.DarkGreen
    End Sub
    Private Sub txtTopic_Leave(sender As Object, e As EventArgs) Handles txtTopic.Leave, txtDuration.Leave, txtStart.Leave, txtStatus.Leave, txtType.Leave, txtDes.Leave, txtReminder.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub txtTopic_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTopic.KeyDown, txtDuration.KeyDown, txtStart.KeyDown, txtStatus.KeyDown, txtType.KeyDown, txtDes.KeyDown, txtReminder.KeyDown
        ' TabIndex identifies the field: 2 is the type box and 3 is the status box. Each is passed
        ' its list of allowed values for ChangeTextForAll.
        If sender.TabIndex = 2 Then
            ChangeTextForAll(Me, e.KeyCode, txtType, "Meeting,Call")
        ElseIf sender.TabIndex = 3 Then
            ChangeTextForAll(Me, e.KeyCode, txtStatus, "Planned,Held,Not Held")
        End If
        ' Navigation relies on the seven boxes having TabIndex 0 to 6. Up moves back with
        ' Shift+Tab, except on the first box. Enter or Down moves forward, and on box 6 it saves
        ' instead.
        If e.KeyCode = Keys.Escape Then
            panelApointment.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And sender.TabIndex < 6 Then
            SendKeys.Send("{Tab}")
            Exit Sub
        ElseIf (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And sender.TabIndex = 6 Then
            panelApointment.Visible = False
            panelShadow.Visible = False
            ' Saves in the mode held in meAs, then reloads the grid so the change appears, and
            ' returns focus to the grid.
            Update_Appointments("apt")
            getAppointments()
            panelApointment.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Places a shadow panel the same size as the edit panel, offset 15 px right and down, behind
    ''' it. Only "apt" is handled.
    ''' </summary>
    Private Sub shadow(ByVal ref As String)
        If ref = "apt" Then
            panelShadow.Width = panelApointment.Width
            panelShadow.Height = panelApointment.Height
            panelShadow.Left = panelApointment.Left + 15
            panelShadow.Top = panelApointment.Top + 15
            panelShadow.Visible = True
            panelApointment.Visible = True
            panelApointment.BringToFront()
        End If
    End Sub
    Private Sub Update_Appointments(ByRef typ As String)
        Dim adocon As New OleDbConnection
        adocon.ConnectionString = connectionStringLogin
        adocon.Open()
        Try
        If meAs = "new" Then
            ' Both branches skip the save without any message when the start text is not a date.
            If IsDate(txtStart.Text) Then
                Dim cdm2 As New OleDbCommand
                cdm2 = New OleDbCommand
                cdm2.Connection = adocon
                ' The new serial is the highest 'aptm' serial plus one, or 1 when there is none.
                ' For example, a top serial of 41 gives 42.
                cdm2.CommandText = "select top 1 serial from calender where (misc1='aptm') order by serial desc"
                Dim dt2 As New DataTable
                Dim adapt As New OleDbDataAdapter(cdm2)
                adapt.Fill(dt2)
                Dim mySr As Double = 1
                If dt2.Rows.Count > 0 Then mySr = dt2.Rows(0).Item("serial") + 1
                Dim cmd As OleDbCommand
                Dim mysql As String
                mysql = "INSERT INTO CALENDER(apointment,dsc,atype,status,duration,starttime,apdate,reminder,[user],serial,misc1,misc2) VALUES(?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd = New OleDbCommand
                cmd.Connection = adocon
                cmd.CommandText = mysql
                cmd.Parameters.AddWithValue("@apt", txtTopic.Text)
                cmd.Parameters.AddWithValue("@dsc", txtDes.Text)
                cmd.Parameters.AddWithValue("@atype", txtType.Text)
                cmd.Parameters.AddWithValue("@stats", txtStatus.Text)
                cmd.Parameters.AddWithValue("@duration", txtDuration.Text)
                cmd.Parameters.AddWithValue("@starttime", Convert.ToDateTime(txtStart.Text))
                ' apdate takes the first 10 characters of the start text, so "07-03-2024 09:30"
                ' gives "07-03-2024". Convert.ToDateTime parses it with the current culture's date
                ' format.
                cmd.Parameters.AddWithValue("@apdate", Convert.ToDateTime(Mid(txtStart.Text, 1, 10)))
                cmd.Parameters.AddWithValue("@reminder", Val(txtReminder.Text))
                cmd.Parameters.AddWithValue("@us", currentuserID.ToString)
                cmd.Parameters.AddWithValue("@sr", mySr)
                cmd.Parameters.AddWithValue("@misc1", "aptm")
                cmd.Parameters.AddWithValue("@misc2", "")
                cmd.ExecuteNonQuery()
            End If
        Else
            If IsDate(txtStart.Text) Then
                Dim cmd As New OleDbCommand
                Dim mysql As String
                ' Values follow the ? order, with the serial last because it feeds the WHERE
                ' clause. misc1 is rewritten as 'aptm', so the row still matches the list query.
                mysql = "update CALENDER set apointment=?,dsc=?,atype=?,status=?,duration=?,starttime=?,apdate=?,reminder=?,[user]=?,misc1=?,misc2=? where serial=? and misc1='aptm'"
                cmd = New OleDbCommand
                cmd.Connection = adocon
                cmd.CommandText = mysql
                cmd.Parameters.AddWithValue("@apt", txtTopic.Text)
                cmd.Parameters.AddWithValue("@dsc", txtDes.Text)
                cmd.Parameters.AddWithValue("@atype", txtType.Text)
                cmd.Parameters.AddWithValue("@stats", txtStatus.Text)
                cmd.Parameters.AddWithValue("@duration", txtDuration.Text)
                cmd.Parameters.AddWithValue("@starttime", Convert.ToDateTime(txtStart.Text))
                cmd.Parameters.AddWithValue("@apdate", Convert.ToDateTime(Mid(txtStart.Text, 1, 10)))
                cmd.Parameters.AddWithValue("@reminder", Val(txtReminder.Text))
                cmd.Parameters.AddWithValue("@us", currentuserID.ToString)
                cmd.Parameters.AddWithValue("@misc1", "aptm")
                cmd.Parameters.AddWithValue("@misc2", "")
                cmd.Parameters.AddWithValue("@sr", mySrno)
                cmd.ExecuteNonQuery()
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Afterwards appDt is replaced with the current user's appointments for today's date (not
        ' myCurrDate). This runs even when the save failed.
        Try
            Dim cdm2 As New OleDbCommand
            cdm2 = New OleDbCommand
            cdm2.Connection = adocon
            cdm2.CommandText = "select * from CALENDER WHERE [user]=? AND apdate=? and misc1='aptm' order by APdate "
            cdm2.Parameters.AddWithValue("@user", currentuserID.ToString)
            cdm2.Parameters.AddWithValue("@apdate", Date.Today.Date)
            Dim adapt As New OleDbDataAdapter(cdm2)
            appDt = New DataTable
            adapt.Fill(appDt)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
        adocon.Close()
    End Sub
End Class
