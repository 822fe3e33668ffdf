' Shows a six-week month grid of day cells, marks each day with the current user's to-do count and
' any holiday remark read from the CALENDER table, and lets the keyboard move a highlighted day
' and open pop-up panels that edit holidays, to-dos and appointments. Create_Label builds the cell
' labels once, update_calander fills them for the month held in monthno and yr, and Recolor and
' ReColor_Old paint or clear the highlight at mypos, which getDay_OfYear turns into curDate and a
' status line. ProcessCmdKey routes keys only while chk is True; opening a panel sets chk False,
' and the panel's key handlers set it back after saving or cancelling. Each save deletes the
' matching rows for curDate, inserts fresh ones, then rebuilds the grid.
Imports System.Data.OleDb
Friend Class calenderform
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Cell labels indexed by grid position 0..41, row by row with Sunday first; the bound 42 gives
    ''' 43 elements, and Create_Label builds all of them.
    ''' </summary>
    Dim lblDate(42) As Label
    Dim lblApointment(42) As Label
    Dim lblRemark(42) As Label
    ''' <summary>
    ''' Text for each cell, indexed 1..42 as position + 1: X holds the day number or a single space
    ''' for cells outside the month, Ap the to-do count text, rmk the holiday remark.
    ''' </summary>
    Dim X(42) As String
    Dim Ap(42) As String
    Dim rmk(42) As String
    ''' <summary>
    ''' Layout cursor that Create_Label advances while placing cells: tp is the current row's top,
    ''' lft the current column's left.
    ''' </summary>
    Dim tp, lft As Short
    Dim i As Short
    ''' <summary>
    ''' Grid index of the highlighted day; Recolor, ReColor_Old and getDay_OfYear all read it, so it
    ''' should change only between a ReColor_Old and a Recolor.
    ''' </summary>
    Dim mypos As Short
    ''' <summary>
    ''' Set by checkdate: "yes" lets ProcessCmdKey move mypos inside the month, "no" means checkdate
    ''' has already switched months and placed the highlight itself.
    ''' </summary>
    Dim reply As String
    Dim monthnme(12) As String
    ''' <summary>
    ''' Month and year shown in the grid; checkmonth and checkYear change them, and update_calander
    ''' takes the month length from them.
    ''' </summary>
    Dim monthno, yr As Short
    Dim dd, mm As String
    Dim yy As Short
    Dim endofmonth As Short
    ''' <summary>
    ''' Date of the selected cell, refreshed by getDay_OfYear and read by the routines that load and
    ''' save holidays and to-dos for that day.
    ''' </summary>
    Dim curDate As Date
    ''' <summary>
    ''' True while the grid owns the keyboard; False while a pop-up panel is open, so arrow and
    ''' command keys are not acted on by ProcessCmdKey.
    ''' </summary>
    Dim chk As Boolean
    Dim myColor As New ColorMenuModule.Colors
    ''' <summary>
    ''' Runs before the focused control sees a key, so grid navigation works wherever focus is.
    ''' Shift, Ctrl and Alt add flag bits far above 255, so the key &lt; 255 test passes only plain
    ''' keys; combined keys go straight to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys) As Boolean
        Dim key As Integer = keydata
        If chk And key < 255 Then
            ' Called for every key, but only arrow codes 37 to 40 make it act: it either sets
            ' reply to "yes" for a move within the month or switches months and highlights the new
            ' day itself.
            checkdate(key)
            If reply = "yes" Then
                ' Left arrow. Each arrow branch clears the old highlight while mypos still points
                ' at it, moves mypos, paints the new cell, then refreshes curDate and the status
                ' line. Example: mypos 10 with Up becomes 3.
                If key = 37 Then
                    ReColor_Old()
                    mypos = mypos - 1
                    Recolor()
                    getDay_OfYear()

                End If
                If key = 38 Then
                    ReColor_Old()
                    mypos = mypos - 7
                    Recolor()
                    getDay_OfYear()
                End If
                If key = 39 Then
                    ReColor_Old()
                    mypos = mypos + 1
                    Recolor()
                    getDay_OfYear()
                End If
                If key = 40 Then
                    ReColor_Old()
                    mypos = mypos + 7
                    Recolor()
                    getDay_OfYear()
                End If

            End If

            ' H opens the holiday panel for the selected day and loads its existing remark; chk is
            ' cleared first so typing in the panel is not treated as grid keys.
            If key = 72 Then
                chk = False
                shadow("rem")
                ' Builds the date as day-month-year text from the cell's day number, for example
                ' "14-3-2024".
                curDate = lblDate(mypos).Text & "-" & monthno & "-" & yr
                lblDayRemarkHeader.Text = "HOLIDAY on " & Format(curDate, "dd-MM-yyyy")
                getAppointments(key)
                ' Focus moves into the text box so typing goes straight into the remark.
                txtDayRemark.Focus()
                Return True
            End If

            If key = 82 Then '-REMINDERS.. SHOW ALL APPOINTMENTS ON THAT DAY
                ' The selected date is handed to the appointment list form before it is shown
                ' aligned by ShadowForm1; returning True keeps the key from reaching other
                ' controls.
                curDate = lblDate(mypos).Text & "-" & monthno & "-" & yr
                ShadowForm1.Close()
                ShadowForm1.Show()
                AppointMentListForm.myCurrDate = curDate
                ShadowForm1.ShadoAlign(AppointMentListForm)
                AppointMentListForm.DGV.Focus()
                Return True
            End If
            ' Enter loads the selected day's to-do lines into txtTodo and shows the to-do panel;
            ' Ctrl+S or Esc in that box ends it.
            If key = 13 Then
                chk = False
                getToDo()
                shadow("aptlist")
                txtTodo.Focus()
                Return True
            End If
            ' Escape leaves the calendar through the close button's logic; it is not returned as
            ' handled, so the base handler also receives it.
            If key = Keys.Escape Then
                btnClose_Click(btnClose, New System.EventArgs())
            End If
            If key = 34 Then 'page down
                ' checkmonth moves monthno and yr first; the old highlight is cleared while mypos
                ' still points at it, and the rebuild with a = 1 selects day 1 and resets mypos.
                checkmonth(key)
                ReColor_Old()
                update_calander(Val(dd), Val(monthno), Val(yr), 1)
                Recolor()
            ElseIf key = 33 Then 'page up
                checkmonth(key)
                ReColor_Old()
                update_calander(Val(dd), Val(monthno), Val(yr), 1)
                Recolor()
            ElseIf key = 36 Then 'home
                ' Home and End step yr by one and keep the month; day 1 is selected afterwards.
                checkYear(key)
                ReColor_Old()
                update_calander(Val(dd), Val(monthno), Val(yr), 1)
                Recolor()
            ElseIf key = 35 Then 'end
                checkYear(key)
                ReColor_Old()
                update_calander(Val(dd), Val(monthno), Val(yr), 1)
                Recolor()
            End If
        End If

        ' Keys not consumed above, and every key while chk is False, get the default form
        ' handling.
        Return MyBase.ProcessCmdKey(msg, keydata)
    End Function
    ''' <summary>
    ''' Order matters: align positions the panels, Create_Label must build the cells before
    ''' update_calander writes into them, and Recolor then paints the highlight at the mypos that
    ''' update_calander picked.
    ''' </summary>
    Private Sub calenderform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            chk = True
            Me.Text = "Calendar"
            monthno = Month(Today)
            yr = Year(Today)
            reply = "no"
            curDate = Today.Date
            ' dd is kept as the text "1", so every rebuild starts from the first of the month.
            dd = 1
            mm = Format(Month(Today), "00")
            yy = Format(Year(Today), "0000")
            align()
            Create_Label()
            ' Val reads only the leading digits of the "dd-MM-yyyy" text, so the last argument is
            ' today's day of the month, for example 14 on the 14th, which selects today's cell.
            update_calander(dd, mm, yy, Val(Format(Today, "dd-MM-yyyy")))
            Recolor()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the colour scheme for Window1, sizes the form to mainwidth by mainheight2 at the
    ''' top-left corner, centres the grid and the three pop-up panels, and hides the panels and
    ''' their shadows. update_calander calls it on every rebuild, so any open panel is hidden again
    ''' after a save.
    ''' </summary>
    Private Sub align()
        Try


            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
            myColor.colorMybaseBack = ColorFormBack
            myColor.colorMybaseLabelFore = ColorLableFore
            myColor.colorMybaseTextFore = ColorTextFore
            myColor.colorMybaseSelectedBack = ColorSelectedBack
            myColor.colorMybaseSelectedFore = ColorSelectedFore
            myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            Me.BackColor = myColor.colorMybaseBack
            Me.Width = mainwidth
            Me.Height = mainheight2
            Me.Left = 0
            Me.Top = 0
            lblHeader.Width = Me.Width
            lblHeader.Top = 0
            lblHeader.Left = 5
            lblHeader.Text = UCase(MonthName(Month(Today), False)) & " " & Str(Year(Today))

            panelDayHeader.Top = lblHeader.Height
            ' The weekday header and the grid are both centred using the grid's width, so their
            ' columns line up.
            panelDayHeader.Left = (mainwidth - panelCalanderMain.Width) / 2
            ' The grid starts 2 pixels above the header's bottom edge, overlapping it slightly.
            panelCalanderMain.Top = panelDayHeader.Top + panelDayHeader.Height - 2
            panelCalanderMain.Left = (mainwidth - panelCalanderMain.Width) / 2

            panelApt.Left = (Me.Width - panelApt.Width) / 2
            panelApt.Top = (Me.Height - panelApt.Height) / 2
            panelApt.Visible = False
            panelAptShadow.Visible = False

            panelApointment.Left = (Me.Width - panelApointment.Width) / 2
            panelApointment.Top = (Me.Height - panelApointment.Height) / 2
            panelApointment.Visible = False
            lblApointmentHeader.Width = panelApointment.Width
            lblApointmentHeader.Top = 0
            lblApointmentHeader.Left = 0


            panelDayRemark.Left = (mainwidth - panelDayRemark.Width) / 2
            panelDayRemark.Top = (Me.Height - panelDayRemark.Height) / 2
            panelDayRemark.Visible = False
            panelShadow.Visible = False


        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Creates three labels per cell: the day number fills the cell in 22 pt at the bottom right,
    ''' the to-do count sits at the top left and the holiday remark at the bottom left. Cells are
    ''' 134 pixels apart across and 70 down, each label inset by 2. Example: k = 9 is row 1 (tp 70),
    ''' column 2 (lft 268), so its day label sits at left 270, top 72.
    ''' </summary>
    Private Sub Create_Label()
        Dim k As Integer
        For k = 0 To 42
            If k < 7 Then
                tp = 0
            ElseIf k > 6 And k < 14 Then
                tp = 70
            ElseIf k > 13 And k < 21 Then
                tp = 140
            ElseIf k > 20 And k < 28 Then
                tp = 210
            ElseIf k > 27 And k < 35 Then
                tp = 280
            ElseIf k > 34 And k < 42 Then
                tp = 350
            End If
            If k = 0 Or k = 7 Or k = 14 Or k = 21 Or k = 28 Or k = 35 Then
                lft = 0
            Else
                lft = lft + 134
            End If
            ' Labels are added in the order count, remark, date; in WinForms a control added later
            ' goes behind earlier ones, so the count and remark stay in front of the larger date
            ' label.
            With lblApointment(k)
                lblApointment(k) = New Label
                lblApointment(k).Name = "lblapoint" & k
                panelCalanderMain.Controls.Add(lblApointment(k))
                lblApointment(k).Top = tp + 2
                lblApointment(k).Left = lft + 2
                lblApointment(k).BackColor = System.Drawing.Color.Transparent
                lblApointment(k).Font = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
                lblApointment(k).TextAlign = ContentAlignment.TopLeft
                lblApointment(k).Width = 130
                lblApointment(k).Height = 30
                If k = 0 Or k = 7 Or k = 14 Or k = 21 Or k = 28 Or k = 35 Then
                    lblApointment(k).ForeColor = Color.Red
                Else
                    lblApointment(k).ForeColor = Color.Red
                End If
                lblApointment(k).Visible = True
            End With

            With lblRemark(k)
                lblRemark(k) = New Label
                lblRemark(k).Name = "lblRemark" & k
                panelCalanderMain.Controls.Add(lblRemark(k))
                ' The remark label starts 37 pixels into the cell and is 80 wide; AutoEllipsis
                ' shortens long holiday names to fit.
                lblRemark(k).Top = tp + 37
                lblRemark(k).Left = lft + 2
                lblRemark(k).BackColor = System.Drawing.Color.Transparent
                lblRemark(k).Font = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
                lblRemark(k).TextAlign = ContentAlignment.BottomLeft
                lblRemark(k).Width = 80
                lblRemark(k).Height = 30
                If k = 0 Or k = 7 Or k = 14 Or k = 21 Or k = 28 Or k = 35 Then
                    lblRemark(k).ForeColor = Color.Orange
                Else
                    lblRemark(k).ForeColor = Color.Orange
                End If
                lblRemark(k).Visible = True
                lblRemark(k).AutoEllipsis = True


            End With

            With lblDate(k)
                lblDate(k) = New Label
                lblDate(k).Name = "lbldatenew" & k
                panelCalanderMain.Controls.Add(lblDate(k))
                lblDate(k).Top = tp + 2
                lblDate(k).Left = lft + 2
                lblDate(k).BackColor = System.Drawing.Color.Transparent
                lblDate(k).Font = New System.Drawing.Font("arial", 22, FontStyle.Bold)
                lblDate(k).TextAlign = ContentAlignment.BottomRight
                lblDate(k).Width = 130
                lblDate(k).Height = 66
                ' The first column is Sunday, since update_calander starts each week on Sunday;
                ' its day numbers are red, the rest blue.
                If k = 0 Or k = 7 Or k = 14 Or k = 21 Or k = 28 Or k = 35 Then
                    lblDate(k).ForeColor = Color.Red
                    lblDate(k).BackColor = Color.DarkGreen
                Else
                    lblDate(k).ForeColor = Color.Blue
                    lblDate(k).BackColor = Color.DarkGreen
                End If
                lblDate(k).Visible = True
            End With

        Next k
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for month mm of year yy and selects the cell whose day equals a. It loads
    ''' all of the current user's to-do rows and all holiday rows in one pass, then for each day
    ''' counts matching to-dos and takes the holiday remark. The texts dd, mm and yy are read with
    ''' Val, but the month length comes from the fields yr and monthno, so callers set those first.
    ''' </summary>
    Public Sub update_calander(ByRef dd As String, ByRef mm As String, ByRef yy As String, ByRef a As Integer)
        align()
        recolorAll()

        lblHeader.Text = UCase(MonthName(mm, False)) & " " & Str(yy)
        Try
            Dim Dat_ As String
            Dim curDate As Date
            Dim s As Short
            Dim sqlStmt As String


            Dim loginConnection As New OleDbConnection
            loginConnection.ConnectionString = connectionStringLogin
            loginConnection.Open()
            sqlStmt = String.Empty
            confirmuserpass = 0
            ' Both queries return every row of their kind regardless of month; matching rows to
            ' days happens in memory below.
            sqlStmt = "select * from CALENDER  WHERE [user]=? and misc1='todo'  order by APdate "
            Dim da1 As New OleDbDataAdapter(sqlStmt, loginConnection)
            da1.SelectCommand.Parameters.AddWithValue("@us", Trim$(currentuserID))
            Dim ds As New DataSet

            da1.Fill(ds, "apt")

            ' Holiday rows are not filtered by user, so every user sees the same holidays.
            sqlStmt = "select * from CALENDER  WHERE misc1='hldy'  order by APdate "
            Dim da As New OleDbDataAdapter(sqlStmt, loginConnection)
            da.Fill(ds, "hld")

            ' The connection is closed once both tables are filled; the DataSet stays usable
            ' without it.
            loginConnection.Close()

            ' Number of day cells to fill, 28 to 31.
            endofmonth = DateTime.DaysInMonth(yr, monthno)
            curDate = Str(Val(dd)) & "-" & Str(Val(mm)) & "-" & Str(Val(yy))
            curDate = Format(curDate, "dd-MM-yyyy")
            Dim weekdayofMonth As String = WeekdayName(Weekday(curDate, 1))
            ' Weekday with Sunday first gives 1..7, which is the X index of day 1. Example: March
            ' 2024 starts on a Friday, so i = 6, days 1..31 fill X(6)..X(36) and appear at grid
            ' positions 5..35.
            i = Weekday(curDate, FirstDayOfWeek.Sunday)
            Dim k, j As Integer
            ' Every cell is reset first; X gets a single space, which checkdate tests to spot
            ' cells outside the month.
            For k = 1 To 42
                X(k) = " "
                Ap(k) = " "
                rmk(k) = ""
            Next
            Dat_ = "01" ' First_day
            ' k runs over the month's days while Dat_ holds the day as two-digit text, "01" to
            ' "31", for the exact parse below.
            For k = i To (endofmonth + i - 1)
                X(k) = Val(Dat_)
                ' The parsed day goes into the field Me.curDate, not the local curDate, and the
                ' rows below are compared against that field; after the loop it holds the month's
                ' last day until getDay_OfYear sets it again.
                Date.TryParseExact(Dat_ & "-" & Format(Val(mm), "00") & "-" & yy, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, Me.curDate)
                s = 0
                For j = 0 To ds.Tables("apt").Rows.Count - 1
                    Dim x1 As DataRow = ds.Tables("apt").Rows(j)
                    If x1("apdate") = Me.curDate And Not IsDBNull(x1("remark")) And x1("misc1") = "todo" Then
                        s = s + 1
                    End If
                Next
                For j = 0 To ds.Tables("hld").Rows.Count - 1
                    Dim x1 As DataRow = ds.Tables("hld").Rows(j)
                    ' Dates are compared here as trimmed text; when several holiday rows share a
                    ' day, the last one read wins.
                    If Trim$(x1("apdate")) = Trim$(Me.curDate) And Not IsDBNull(x1("REMARK")) And x1("misc1") = "hldy" Then
                        rmk(k) = Trim(x1("REMARK"))
                    End If

                Next
                Ap(k) = IIf(s > 0, s & " ToDo", "")
                Dat_ = Format(Val(Dat_) + 1, "00")
            Next
            j = 0
            ' Grid position pos shows X(pos + 1), because the arrays are filled from index 1.
            For pos As Integer = 0 To 41
                lblDate(pos).Text = X(pos + 1)
                lblApointment(pos).Text = Ap(pos + 1)
                lblRemark(pos).Text = rmk(pos + 1)

                ' The matching cell becomes mypos and gets a dark green highlight; if no cell
                ' matches a, mypos keeps its earlier value.
                If Val(lblDate(pos).Text) = a Then
                    mypos = pos
                    lblDate(pos).BackColor = ColorTranslator.FromOle(RGB(0, 80, 0))
                    lblDate(pos).ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))
                End If

                ' Positions 6, 13, 20 and 27 are the Saturday column of the first four rows; dated
                ' ones are counted and every second one is tinted light red. Day 1 always lands at
                ' index 7 or earlier and every month reaches index 28, so all four are dated and
                ' the tint falls on 13 and 27, the second and fourth Saturdays.
                If Val(lblDate(pos).Text) > 0 AndAlso (pos = 6 Or pos = 13 Or pos = 20 Or pos = 27) Then
                    j = j + 1
                    If j Mod 2 = 0 Then
                        lblDate(pos).ForeColor = ColorTranslator.FromOle(RGB(255, 100, 100))
                    End If
                End If
            Next

            ' Sets curDate and the status line from the newly selected cell.
            getDay_OfYear()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for today's month and year with today's day selected, then sets monthno
    ''' and yr to match.
    ''' </summary>
    Private Sub lblToday_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        update_calander(Val(dd), Month(Today), Year(Today), Val(Format(Today, "dd-MM-yyyy")))
        monthno = Month(Today)
        yr = Year(Today)
    End Sub
    ''' <summary>
    ''' Esc closes the appointment panel without saving and gives keys back to the grid. Character
    ''' 19 is Ctrl+S: it saves the holiday text for curDate, rebuilds curDate's month with that day
    ''' selected and re-enables grid keys.
    ''' </summary>
    Private Sub RichTextBox1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Escape Then
            panelShadow.Visible = False
            panelApointment.Visible = False
            Me.Enabled = True
            Me.Focus()
            chk = True

        End If
        If KeyAscii = 19 Then
            Update_Appointments("apt")
            panelApointment.Visible = False
            update_calander(1, Format(Month(curDate), "00"), Format(Year(curDate), "0000"), Val(Format(curDate, "dd-MM-yyyy")))
            Recolor()
            Me.Enabled = True
            Me.Focus()
            chk = True
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the holiday for curDate. Every holiday row on that date is deleted, whoever wrote
    ''' it, and a new row owned by the current user is inserted only when txtDayRemark has non-blank
    ''' text, so saving an empty box removes the holiday.
    ''' </summary>
    Private Sub Update_Appointments(ByRef typ As String)
        Dim cnnValue As New OleDbConnection
        Dim CmdValue As OleDbCommand
        cnnValue.ConnectionString = connectionStringLogin
        cnnValue.Open()
        CmdValue = New OleDbCommand
        CmdValue.Connection = cnnValue
        CmdValue.CommandText = "DELETE FROM CALENDER  where apdate=? and misc1=? "
        CmdValue.Parameters.AddWithValue("@apd", curDate)
        CmdValue.Parameters.AddWithValue("@misc1", "hldy")
        CmdValue.ExecuteNonQuery()
        If txtDayRemark.Text.Trim.Length > 0 Then
            CmdValue = New OleDbCommand
            CmdValue.Connection = cnnValue
            CmdValue.CommandText = "INSERT INTO CALENDER(apdate,remark,[user],misc1) VALUES(?,?,?,?)"
            CmdValue.Parameters.AddWithValue("@apdate", curDate)
            CmdValue.Parameters.AddWithValue("@rem", txtDayRemark.Text.Trim)
            CmdValue.Parameters.AddWithValue("@us", currentuserID)
            CmdValue.Parameters.AddWithValue("@misc1", "hldy")
            CmdValue.ExecuteNonQuery()
        End If
        cnnValue.Close()
    End Sub

    ''' <summary>
    ''' Replaces the current user's rows of type typ on curDate; the new row is written when a
    ''' topic was entered.
    ''' </summary>
    Private Sub Update_Reminders(ByRef typ As String)
        Dim cnnValue As New OleDbConnection
        Dim CmdValue As OleDbCommand
        cnnValue.ConnectionString = connectionStringLogin
        cnnValue.Open()
        CmdValue = New OleDbCommand
        CmdValue.Connection = cnnValue
        CmdValue.CommandText = "DELETE FROM CALENDER  where apdate=? and misc1=? AND [user]=? "
        CmdValue.Parameters.AddWithValue("@apd", curDate)
        CmdValue.Parameters.AddWithValue("@misc1", typ)
        CmdValue.Parameters.AddWithValue("@us", CStr(currentuserID))
        CmdValue.ExecuteNonQuery()
        If txtTopic.Text.Trim.Length > 0 Then
            CmdValue = New OleDbCommand
            CmdValue.Connection = cnnValue
            CmdValue.CommandText = "INSERT INTO CALENDER(apdate,remark,dsc,atype,status,duration,starttime,reminder,[user],misc1) VALUES(?,?,?,?,?,?,?,?,?,?)"
            ' The row's date is taken from txtStart, formatted day-month-year, rather than from
            ' curDate; text that does not parse as a date makes Convert.ToDateTime throw.
            CmdValue.Parameters.AddWithValue("@apdate", Format(Convert.ToDateTime(txtStart.Text), "dd-MM-yyyy"))
            CmdValue.Parameters.AddWithValue("@remark", txtTopic.Text.Trim)
            CmdValue.Parameters.AddWithValue("@dsc", txtDes.Text.Trim)
            CmdValue.Parameters.AddWithValue("@atype", txtType.Text.Trim)
            CmdValue.Parameters.AddWithValue("@status", txtStatus.Text.Trim)
            CmdValue.Parameters.AddWithValue("@duration", txtDuration.Text.Trim)
            CmdValue.Parameters.AddWithValue("@starttime", txtStart.Text.Trim)
            CmdValue.Parameters.AddWithValue("@reminder", txtReminder.Text.Trim)
            CmdValue.Parameters.AddWithValue("@us", currentuserID)
            CmdValue.Parameters.AddWithValue("@misc1", typ)
            CmdValue.ExecuteNonQuery()
        End If
        cnnValue.Close()
    End Sub
    Private Sub Update_Todo()
        txtTodo.SaveFile(My.Application.Info.DirectoryPath & "\" & "todo.TXT", RichTextBoxStreamType.PlainText)
        Dim cnnValue As New OleDbConnection
        Dim CmdValue As OleDbCommand
        cnnValue.ConnectionString = connectionStringLogin
        cnnValue.Open()
        CmdValue = New OleDbCommand
        CmdValue.Connection = cnnValue
        CmdValue.CommandText = "DELETE FROM CALENDER  where apdate=? and misc1=? and [user]=?"
        CmdValue.Parameters.AddWithValue("@apd", curDate)
        CmdValue.Parameters.AddWithValue("@misc1", "todo")
        CmdValue.Parameters.AddWithValue("@us", CStr(currentuserID))
        CmdValue.ExecuteNonQuery()

        Dim str1 As String = String.Empty
        Dim sno As Integer
        ' Reading the saved plain-text file back is what splits the box's contents into separate
        ' lines for the inserts.
        FileOpen(10, My.Application.Info.DirectoryPath & "\" & "todo" & ".txt", OpenMode.Input)
        sno = 1
        Do Until (EOF(10))
            str1 = LineInput(10)
            CmdValue = New OleDbCommand
            CmdValue.Connection = cnnValue
            CmdValue.CommandText = "INSERT INTO CALENDER(apdate,remark,[user],misc1,[serial]) VALUES(?,?,?,?,?)"
            CmdValue.Parameters.AddWithValue("@apdate", curDate)
            CmdValue.Parameters.AddWithValue("@rem", str1)
            CmdValue.Parameters.AddWithValue("@us", Trim$(currentuserID))
            CmdValue.Parameters.AddWithValue("@misc1", "todo")
            CmdValue.Parameters.AddWithValue("@sno", sno)
            CmdValue.ExecuteNonQuery()
            sno = sno + 1
        Loop
        FileClose(10)
        cnnValue.Close()
    End Sub

    ''' <summary>
    ''' Paints the three labels of the cell at mypos red when it has a to-do count or a holiday
    ''' remark, otherwise dark green, always with white text. Call it once mypos is final.
    ''' </summary>
    Public Sub Recolor()
        If lblApointment(mypos).Text <> "" Then
            lblDate(mypos).BackColor = Color.Red
            lblDate(mypos).ForeColor = Color.White
            lblApointment(mypos).BackColor = Color.Red
            lblApointment(mypos).ForeColor = Color.White
            lblRemark(mypos).BackColor = Color.Red
            lblRemark(mypos).ForeColor = Color.White
            Exit Sub
        End If


        If lblRemark(mypos).Text <> "" Then
            lblDate(mypos).BackColor = Color.Red
            lblDate(mypos).ForeColor = Color.White
            lblApointment(mypos).BackColor = Color.Red
            lblApointment(mypos).ForeColor = Color.White
            lblRemark(mypos).BackColor = Color.Red
            lblRemark(mypos).ForeColor = Color.White
            Exit Sub
        End If

        lblDate(mypos).BackColor = Color.DarkGreen
        lblDate(mypos).ForeColor = Color.White
        lblApointment(mypos).BackColor = Color.DarkGreen
        lblApointment(mypos).ForeColor = Color.White
        lblRemark(mypos).BackColor = Color.DarkGreen
        lblRemark(mypos).ForeColor = Color.White

    End Sub

    ''' <summary>
    ''' Restores the normal look of the cell at mypos: transparent backgrounds, a red day number in
    ''' the first column (mypos Mod 7 = 0) and blue elsewhere, red count text and orange remark.
    ''' Callers run it before changing mypos or rebuilding; otherwise the old cell keeps its
    ''' highlight.
    ''' </summary>
    Private Sub ReColor_Old()
        If mypos Mod 7 <> 0 Then
            lblDate(mypos).ForeColor = Color.Blue
            lblApointment(mypos).ForeColor = Color.Red
            lblRemark(mypos).ForeColor = Color.Orange
        Else
            lblDate(mypos).ForeColor = Color.Red
            lblApointment(mypos).ForeColor = Color.Red
            lblRemark(mypos).ForeColor = Color.Orange
        End If
        lblDate(mypos).BackColor = Color.Transparent
        lblApointment(mypos).BackColor = Color.Transparent
        lblRemark(mypos).BackColor = Color.Transparent

    End Sub

    ''' <summary>
    ''' Computes the selected day's place in its year from OLE Automation date numbers, which count
    ''' whole days, and writes it to lblToday. Example: 1 February of a 365-day year gives
    ''' dateInDays = 32, and 32 / 365 * 100 = 8.77 rounds to 9%. It also resets curDate to the
    ''' selected cell, so it must run after each selection change.
    ''' </summary>
    Private Sub getDay_OfYear()
        Dim dateInDays, totalY2 As Integer
        Dim y1, y2 As Date
        Dim percOfDays As Double
        Date.TryParseExact("01-01-" & yr, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, y1)
        Date.TryParseExact("31-12-" & yr, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, y2)
        ' Days in the year: 365, or 366 in a leap year.
        totalY2 = y2.ToOADate - y1.ToOADate + 1
        curDate = Convert.ToDateTime(lblDate(mypos).Text & "-" & monthno & "-" & yr, DateCulture)
        dateInDays = curDate.ToOADate - y1.ToOADate + 1
        percOfDays = Math.Round(dateInDays / totalY2 * 100, 0)
        ' A holiday remark, when present, is quoted in front of the weekday and date.
        lblToday.Text = IIf(lblRemark(mypos).Text.Trim.Length > 0, ("'" & lblRemark(mypos).Text & "' on "), "") & WeekdayName(Weekday(curDate, 1)) & " " & MonthName(Month(curDate)) & " " & Trim(lblDate(mypos).Text) & ", " & Year(curDate) & ",   " & dateInDays & "th Day of the Year  (" & percOfDays & "%)"
    End Sub

    ''' <summary>
    ''' Loads the holiday remark for curDate into txtDayRemark; each row replaces the text, so with
    ''' several rows the last one by serial is shown. Sending END puts the caret after the text.
    ''' </summary>
    Private Sub getAppointments(ByRef KeyCode As Short)
        Try
            Dim loginConnection As New OleDbConnection
            loginConnection.ConnectionString = connectionStringLogin
            loginConnection.Open()
            Dim sqlStmt1 As String
            sqlStmt1 = "select * from CALENDER where apdate=? and misc1='hldy' order by serial "
            Dim cmd1 As New OleDbCommand(sqlStmt1, loginConnection)
            cmd1.Parameters.AddWithValue("@dt", curDate)
            pow = cmd1.ExecuteReader
            txtDayRemark.Text = ""
            While pow.Read
                txtDayRemark.Text = Trim$(pow("REMARK").ToString)
                SendKeys.Send("{END}")
            End While
            loginConnection.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtTodo with the current user's to-do lines for curDate in serial order, each followed
    ''' by CR LF.
    ''' </summary>
    Private Sub getToDo()
        Try
            Dim loginConnection As New OleDbConnection
            loginConnection.ConnectionString = connectionStringLogin
            loginConnection.Open()
            Dim sqlStmt1 As String
            sqlStmt1 = "select * from CALENDER where apdate=? and misc1='todo' and [user]=? order by serial "
            Dim cmd1 As New OleDbCommand(sqlStmt1, loginConnection)
            cmd1.Parameters.AddWithValue("@dt", curDate)
            cmd1.Parameters.AddWithValue("@us", Trim$(currentuserID))
            pow = cmd1.ExecuteReader
            txtTodo.Text = ""
            While pow.Read
                txtTodo.Text = txtTodo.Text & Trim$(pow("REMARK").ToString) & ControlChars.CrLf
            End While
            loginConnection.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Esc hides the holiday panel without saving. Enter saves the remark through
    ''' Update_Appointments and rebuilds curDate's month with that day selected; the rebuild's call
    ''' to align also hides the holiday panel.
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDayRemark.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Escape Then
            panelDayRemark.Visible = False
            panelShadow.Visible = False
            Me.Activate()
            chk = True
        End If
        If KeyAscii = Keys.Enter Then
            Update_Appointments("hldy")
            panelApointment.Visible = False
            Me.Enabled = True
            update_calander(1, Format(Month(curDate), "00"), Format(Year(curDate), "0000"), Val(Format(curDate, "dd-MM-yyyy")))
            Recolor()
            chk = True
        End If
        ' The character is written back unchanged; a code of 0 marks the key as handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Decides whether an arrow key leaves the month. Moving off the grid or onto a blank cell
    ''' switches to the previous month with its last day selected (Left, Up) or the next month with
    ''' day 1 selected (Right, Down) and sets reply to "no"; otherwise reply becomes "yes" and
    ''' ProcessCmdKey makes the move.
    ''' </summary>
    Private Sub checkdate(ByRef KeyCode As Short)
        Dim j1 As Short
        Dim A1, A2, A3 As String
        ' Up from the top row and Down from the bottom row are handled first, because mypos - 7 or
        ' mypos + 7 would leave the six rows.
        If mypos >= 0 And mypos < 7 And KeyCode = 38 Then
            reply = "no"
            j1 = 33
            checkmonth(j1)
            ReColor_Old()
            A1 = Val(dd)
            A2 = Val(monthno)
            A3 = Val(yr)
            ' This local endofmonth is the new month's length, so the rebuild selects its last
            ' day. Example: Up from March 2024's first row shows February 2024 and selects the
            ' 29th.
            Dim endofmonth As Integer = DateTime.DaysInMonth(Val(yr), Val(monthno))
            update_calander(A1, A2, A3, endofmonth)
            Recolor()
            Exit Sub
        ElseIf mypos >= 35 And mypos < 43 And KeyCode = 40 Then
            reply = "no"
            j1 = 34
            checkmonth(j1)
            ReColor_Old()
            A3 = Val(dd)
            A2 = Val(monthno)
            A1 = Val(yr)
            update_calander(A3, A2, A1, 1)
            Recolor()
            Exit Sub
        End If
        If KeyCode = 37 Then
            ' Position 0 has no cell to its left, so Left there always goes to the previous month.
            If mypos = 0 Then
                reply = "no"
                j1 = 33
                checkmonth(j1)
                ReColor_Old()
                A1 = Val(dd)
                A2 = Val(monthno)
                A3 = Val(yr)
                Dim endofmonth As Integer = DateTime.DaysInMonth(Val(yr), Val(monthno))
                update_calander(A1, A2, A3, endofmonth)
                Recolor()
            ElseIf lblDate(mypos - 1).Text = " " Then
                reply = "no"
                j1 = 33
                checkmonth(j1)
                ReColor_Old()
                A3 = Val(dd)
                A2 = Val(monthno)
                A1 = Val(yr)
                Dim endofmonth As Integer = DateTime.DaysInMonth(Val(yr), Val(monthno))
                update_calander(A3, A2, A1, endofmonth)
                Recolor()

            Else
                reply = "yes"
            End If
        End If
        If KeyCode = 38 Then
            If lblDate(mypos - 7).Text = " " Then
                reply = "no"
                j1 = 33
                checkmonth(j1)
                ReColor_Old()
                A1 = Val(dd)
                A2 = Val(monthno)
                A3 = Val(yr)
                Dim endofmonth As Integer = DateTime.DaysInMonth(Val(yr), Val(monthno))
                update_calander(A1, A2, A3, endofmonth)

                Recolor()
            Else
                reply = "yes"
            End If
        End If
        If KeyCode = 39 Then
            ' Dated cells never lie past position 36 (31 days starting in the seventh column), so
            ' mypos + 1 stays inside the arrays.
            If lblDate(mypos + 1).Text = " " Then
                reply = "no"
                j1 = 34
                checkmonth(j1)
                ReColor_Old()
                A3 = Val(dd)
                A2 = Val(monthno)
                A1 = Val(yr)
                update_calander(A3, A2, A1, 1)
                Recolor()
            Else
                reply = "yes"
            End If
        End If
        If KeyCode = 40 Then
            If lblDate(mypos + 7).Text = " " Then
                reply = "no"
                j1 = 34
                checkmonth(j1)
                ReColor_Old()
                A1 = Val(dd)
                A2 = Val(monthno)
                A3 = Val(yr)
                update_calander(A1, A2, A3, 1)
                Recolor()
            Else
                reply = "yes"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key 34 (PgDn) steps monthno forward and 33 (PgUp) back, carrying into yr at the ends of the
    ''' year: December plus one gives January of yr + 1. Other codes change nothing.
    ''' </summary>
    Public Sub checkmonth(ByRef KeyCode As Short)
        If KeyCode = 34 Then
            If monthno = 12 Then
                monthno = 1
                yr = yr + 1
            Else
                monthno = monthno + 1
            End If
        ElseIf KeyCode = 33 Then
            If monthno = 1 Then
                monthno = 12
                yr = yr - 1
            Else
                monthno = monthno - 1
            End If

        End If
    End Sub
    ''' <summary>
    ''' Home (36) and End (35) move yr by one, kept within 1..9999, the range DateTime supports.
    ''' </summary>
    Private Sub checkYear(ByRef KeyCode As Short)
        If KeyCode = 36 And yr > 1 Then
            yr = yr - 1
        ElseIf KeyCode = 35 And yr < 9999 Then
            yr = yr + 1
        End If
    End Sub
    ''' <summary>
    ''' Resets the day-number colours of the 42 visible cells to the column defaults with
    ''' transparent backgrounds; count and remark labels are not touched, so the previous highlight
    ''' still needs ReColor_Old.
    ''' </summary>
    Private Sub recolorAll()
        Dim k As Integer
        For k = 0 To 41
            If k = 0 Or k = 7 Or k = 14 Or k = 21 Or k = 28 Or k = 35 Then
                lblDate(k).ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
                lblDate(k).BackColor = ColorTranslator.FromOle(RGB(0, 80, 0))
                lblDate(k).BackColor = Color.Transparent

            Else
                lblDate(k).ForeColor = ColorTranslator.FromOle(RGB(0, 0, 255))
                lblDate(k).BackColor = ColorTranslator.FromOle(RGB(0, 80, 0))
                lblDate(k).BackColor = Color.Transparent
            End If
        Next


    End Sub
    ''' <summary>
    ''' Highlights whichever entry field gains focus; the Leave handler below restores the normal
    ''' colours.
    ''' </summary>
    Private Sub txtTopic_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.Enter, txtReminder.Enter, txtType.Enter, txtStart.Enter, txtDuration.Enter, txtDes.Enter, txtTopic.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.DarkGreen
    End Sub

    Private Sub txtTopic_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.Leave, txtReminder.Leave, txtType.Leave, txtStart.Leave, txtDuration.Leave, txtDes.Leave, txtTopic.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Steps through the appointment fields by TabIndex: Up moves back with Shift+Tab, Enter or
    ''' Down moves forward, and on the field with TabIndex 6 they save the entry. Fields with
    ''' TabIndex 2 and 3 pass each key and their option list to ChangeTextForAll.
    ''' </summary>
    Private Sub txtTopic_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles txtStart.KeyDown, txtDuration.KeyDown, txtReminder.KeyDown, txtTopic.KeyDown, txtType.KeyDown, txtDes.KeyDown, txtStatus.KeyDown
        If sender.TabIndex = 2 Then
            ChangeTextForAll(Me, e.KeyCode, txtType, "Meeting,Call")
        ElseIf sender.TabIndex = 3 Then
            ChangeTextForAll(Me, e.KeyCode, txtStatus, "Planned,Held,Not Held")
        End If

        If e.KeyCode = 27 Then
            panelApointment.Visible = False
            panelShadow.Visible = False
            panelApt.Enabled = True
            chk = True
            Exit Sub
        ElseIf e.KeyCode = 38 And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf (e.KeyCode = 13 Or e.KeyCode = Keys.Down) And sender.TabIndex < 6 Then
            SendKeys.Send("{Tab}")
            Exit Sub
        ElseIf (e.KeyCode = 13 Or e.KeyCode = Keys.Down) And sender.TabIndex = 6 Then
            panelApointment.Visible = False
            panelShadow.Visible = False
            ' Saves with type "apt" for curDate, then reloads and gives keyboard control back to
            ' the grid.
            Update_Reminders("apt")
            Call getAppointments(13)
            panelApointment.Visible = False
            panelShadow.Visible = False
            panelApt.Enabled = True
            chk = True

        End If

    End Sub

    ''' <summary>
    ''' Shows the chosen panel with its shadow panel sized to match and offset 15 pixels right and
    ''' down: "aptlist" is the to-do panel, "apt" the appointment entry, "rem" the holiday panel.
    ''' Any other value shows nothing.
    ''' </summary>
    Private Sub shadow(ByVal ref As String)
        If ref = "aptlist" Then
            panelAptShadow.Width = panelApt.Width
            panelAptShadow.Height = panelApt.Height
            panelAptShadow.Left = panelApt.Left + 15
            panelAptShadow.Top = panelApt.Top + 15

            panelAptShadow.Visible = True
            panelApt.Visible = True
        ElseIf ref = "apt" Then
            panelShadow.Width = panelApointment.Width
            panelShadow.Height = panelApointment.Height
            panelShadow.Left = panelApointment.Left + 15
            panelShadow.Top = panelApointment.Top + 15
            panelShadow.Visible = True
            panelApointment.Visible = True
        ElseIf ref = "rem" Then
            panelShadow.Width = panelDayRemark.Width
            panelShadow.Height = panelDayRemark.Height
            panelShadow.Left = panelDayRemark.Left + 15
            panelShadow.Top = panelDayRemark.Top + 15
            panelShadow.Visible = True
            panelDayRemark.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Esc closes the to-do panel and rebuilds curDate's month. F2 disables that panel and opens a
    ''' blank appointment form whose start field holds today's date and the current time, for
    ''' example "14-03-2024 09:30".
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs)
        If e.KeyCode = 27 Then
            panelApt.Visible = False
            panelAptShadow.Visible = False
            update_calander(1, Format(Month(curDate), "00"), Format(Year(curDate), "0000"), Val(Format(curDate, "dd-MM-yyyy")))
            Recolor()
            Me.Enabled = True
            Me.Focus()
            chk = True
            Exit Sub
        End If
        If e.KeyCode = Keys.F2 Then
            panelApt.Enabled = False
            shadow("apt")
            txtTopic.Text = ""
            txtDes.Text = ""
            txtDuration.Text = "05:00"
            txtStart.Text = Format(Today, "dd-MM-yyyy") & " " & Format(TimeOfDay, "HH:mm")
            txtDuration.Text = ""
            txtTopic.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Esc closes the to-do panel and drops the edits. Ctrl+S (character 19) stores the lines
    ''' through Update_Todo, then rebuilds the month with curDate's day selected.
    ''' </summary>
    Private Sub txtTodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTodo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Escape Then
            panelApt.Visible = False
            panelAptShadow.Visible = False
            txtTodo.Text = String.Empty
            Me.Focus()
            chk = True
        End If
        If KeyAscii = 19 Then
            Update_Todo()
            panelApt.Visible = False
            panelAptShadow.Visible = False
            txtTodo.Text = String.Empty
            update_calander(1, Format(Month(curDate), "00"), Format(Year(curDate), "0000"), Val(Format(curDate, "dd-MM-yyyy")))
            Recolor()
            Me.Focus()
            chk = True
        End If
    End Sub

    ''' <summary>
    ''' When checkcalender is 1 the form just closes and hands focus back to mainform. Otherwise it
    ''' starts the calendar background worker and picks the next screen by counting the companies of
    ''' type 'ZZZZZ' this user may open.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        If checkcalender = 1 Then
            checkcalender = 0
            Me.Close()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        Else
            MainMdi.bgCalender.RunWorkerAsync()
            Direct_Login = False
            Dim Directslogin As Boolean
            Dim clscount As Integer = 0
            Dim filterExp As String
            filterExp = String.Empty
            ' A user bound to one company is limited to ids starting with that company's
            ' character.
            If UserPower.UserForSingleCompany <> "0" Then
                filterExp = " and substring(id,1,1)='" & UserPower.UserForSingleCompany & "' "
            End If
            Dim usercompanycount As Integer = 0
            ' This user's rows in CompUserDT replace that filter with an OR list of id prefixes:
            ' two characters for company ids longer than three, one otherwise. Example: compids
            ' "AB01" and "C12" give " AND ( substring(id,1,2)='AB' OR substring(id,1,1)='C') ".
            If CompUserDT.Rows.Count > 0 Then
                usercompanycount = CompUserDT.Select("userid=" & currentuserID, "compid").Count
                If usercompanycount > 0 Then
                    filterExp = String.Empty
                    Dim cnt As Integer = 1
                    For Each dr As DataRow In CompUserDT.Select("userid=" & currentuserID, "compid")
                        If Trim$(dr("compid")).Length > 3 Then
                            filterExp += IIf(cnt = 1, "", " OR") & " substring(id,1,2)='" & Mid(dr("compid"), 1, 2) & "'"
                        Else
                            filterExp += IIf(cnt = 1, "", " OR") & " substring(id,1,1)='" & Mid(dr("compid"), 1, 1) & "'"
                        End If
                        cnt = cnt + 1
                    Next
                    If filterExp.Length > 0 Then
                        filterExp = " AND (" & filterExp & ") "
                    End If
                End If
            End If

            ' compid ends as the last matching id; it is the only one when clscount is 1, which
            ' turns on Direct_Login.
            For Each dr As DataRow In CompDT.Select("type='ZZZZZ' " & filterExp)
                clscount += 1
                compid = dr("id")
            Next
            If clscount = 1 Then
                Direct_Login = True
            End If
            ' A single permitted company, or a single-company user with at most one mapping, logs
            ' straight in when DIRECT.TXT exists beside the program; without that file the company
            ' form is shown instead.
            If Direct_Login = True Or (UserPower.UserForSingleCompany <> "0" AndAlso usercompanycount <= 1) Then
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "DIRECT.TXT") Then
                    Directslogin = True
                End If

                If Directslogin = True Then
                    Me.Close()
                    mainform.halflogin()
                    getcompname()
                    Direct_login_CountYear()
                    Registration()
                Else
                    power()
                    userpowerload()
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(companyform)
                    Me.Close()
                End If

            Else
                ' With several companies, returnfrom_calend decides between going back to the
                ' company list and going back to the main form.
                If returnfrom_calend = "companyform" Then
                    ShadowForm.Close()
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(companyform)
                    companyform.DGV.Focus()
                    power()
                    userpowerload()
                    mainform.halflogin()
                    Me.Close()
                Else
                    Me.Close()
                    mainform.Enabled = True
                    mainform.Activate()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Puts the calendar's key summary in the main window's status text whenever the form gets
    ''' focus.
    ''' </summary>
    Private Sub calenderform_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        MainMdi.ssCommand.Text = "PgUp=Prev.Month,  PgDown=Next Month,  Home=Prev.Year,  End=Next Year,  Enter=ToDo,  R=Reminders,  H=Holiday,   Ctrl + P = Print All"
    End Sub

    ''' <summary>
    ''' The command labels send the matching key, so the same ProcessCmdKey branches do the work.
    ''' </summary>
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblPrevMonthCmd.Click
        SendKeys.Send("{PGUP}")
    End Sub

    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblNextMonthCmd.Click
        SendKeys.Send("{PGDN}")
    End Sub

    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblPrevYearCmd.Click
        SendKeys.Send("{Home}")
    End Sub

    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs) Handles LblNextYearCmd.Click
        SendKeys.Send("{End}")
    End Sub

    ''' <summary>
    ''' Same steps as the Enter key in ProcessCmdKey.
    ''' </summary>
    Private Sub LblOutstandingCmd_Click(sender As Object, e As EventArgs) Handles LblToDoCmd.Click
        chk = False
        getToDo()
        shadow("aptlist")
        txtTodo.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as the R key in ProcessCmdKey.
    ''' </summary>
    Private Sub LblShowALlCmd_Click(sender As Object, e As EventArgs) Handles LblRemindersCmd.Click
        curDate = lblDate(mypos).Text & "-" & monthno & "-" & yr
        ShadowForm1.Close()
        ShadowForm1.Show()
        AppointMentListForm.myCurrDate = curDate
        ShadowForm1.ShadoAlign(AppointMentListForm)
        AppointMentListForm.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as the H key; 72 is the key code of H.
    ''' </summary>
    Private Sub LblCityCmd_Click(sender As Object, e As EventArgs) Handles LblHolidayCmd.Click
        chk = False
        shadow("rem")
        curDate = lblDate(mypos).Text & "-" & monthno & "-" & yr
        lblDayRemarkHeader.Text = "HOLIDAY on " & Format(curDate, "dd-MM-yyyy")
        Dim key As Int16
        key = 72
        getAppointments(key)
        txtDayRemark.Focus()
    End Sub

    ''' <summary>
    ''' Ctrl+P carries the Control flag, so ProcessCmdKey's key &lt; 255 test lets it pass to the
    ''' base handler untouched.
    ''' </summary>
    Private Sub LblPrintCmd_Click(sender As Object, e As EventArgs) Handles LblPrintCmd.Click
        SendKeys.Send("^(P)")
    End Sub

End Class
