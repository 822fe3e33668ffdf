' Brings three setup tables of the company database in line with in-memory data. The DEFAULT rows
' of mdoc and of smsDefSetups are walked by position against the setup_* arrays, and each row is
' left alone, rewritten, renumbered or supplemented by an insert. The butpath rows that have no
' user are copied out to every login id. Each routine first shows IndexUpdateForm's progress
' panel. The two setup routines keep their table sorted by sno and pair row i-1 with entry i, so
' they depend on a fresh read after each write: later positions must see the rows already
' renumbered.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Aligns the mdoc rows whose frmtype is 'DEFAULT' with setup_* entries 1 to 48. For each i it
    ''' takes the i-th row of the sno-sorted table. If that row matches entry i on sno, field,
    ''' usedfor and misc2, nothing is written. If sno matches but one of the others differs, the row
    ''' is rewritten in place. If sno differs, the row is renumbered and rewritten. If fewer than i
    ''' rows exist, entry i is inserted.
    ''' </summary>
    Sub update_Default_Format_name_AtDataUpdationOnly()
        ' The form is shown and repainted at 0 % before the rearrange call and the database work,
        ' so the panel is visible while they run.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        ' Runs before any setup_* array is read. The loop below indexes setup_serial, setup_Type,
        ' setup_style, setup_fldname, setup_question, setup_answer and setup_Defaultans from 1 to
        ' 48, so each needs an upper bound of at least 48 by this point.
        NewSetupUpdateModule.Default_FORMAT_setups_Rearange()

        ' Fixed at 48 to match the loop bound; the percentage label divides by this value.
        IndexUpdateForm.ProgressBar1.Maximum = 48
        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 48
        IndexUpdateForm.Refresh()

        Dim fs As String = Space(100)
        Dim query As String = String.Empty
        Dim cmd As New OleDbCommand

        Dim Fields As String = ""
        Dim MatchFound As Boolean = False
        Dim dtable As DataTable
        Dim co As New OleDbConnection
        Dim qur As String = String.Empty
        ' In this routine the connection is opened and closed around every fill and every command
        ' rather than held open.
        co.ConnectionString = CompanyModule.connectionString
        ' Ordering by sno is what gives row position its meaning: the loop compares rows by rank
        ' against the entries, and does not look up a row with a matching sno.
        qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
        Dim adp1 As New OleDbDataAdapter(qur, co)
        dtable = New DataTable
        co.Open()
        adp1.Fill(dtable)
        co.Close()
        MatchFound = False
        ' Every branch of the inner loop sets MatchFound, so it ends True whenever that loop ran
        ' at all. It stays False only when the table holds fewer than i rows, and that case
        ' triggers the insert at the bottom.
        For i As Integer = 1 To 48
            MatchFound = False
            ' An empty table gets entry i inserted directly. The read that follows makes the next
            ' pass take the Else branch.
            If dtable.Rows.Count = 0 Then
                Dim cmd3 As OleDbCommand = New OleDbCommand
                cmd3 = New OleDbCommand
                cmd3.Connection = co
                ' OleDb binds ? placeholders by position, not by the @ names, so the AddWithValue
                ' calls must stay in column order. frmtype comes from setup_Type(i), so the new
                ' row only shows up in the 'DEFAULT' re-reads if that entry is DEFAULT.
                cmd3.CommandText = "INSERT INTO mdoc(sno,frmtype,frmhead,frmname,field,usedfor,misc,misc1,misc2)VALUES(?,?,?,?,?,?,?,?,?) "
                cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                cmd3.Parameters.AddWithValue("@frmtype", setup_Type(i))
                cmd3.Parameters.AddWithValue("@frmhead", setup_style(i))
                cmd3.Parameters.AddWithValue("@frmname", setup_fldname(i))
                cmd3.Parameters.AddWithValue("@field", setup_question(i))
                cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                co.Open()
                cmd3.ExecuteNonQuery()
                co.Close()

                qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                Dim adp2 As New OleDbDataAdapter(qur, co)
                dtable = New DataTable
                co.Open()
                adp2.Fill(dtable)
                co.Close()
            Else
                ' Every branch inside ends with Exit For, so this loop runs at most once, with ik
                ' equal to i, and inspects only row i-1. Example: rows with sno 1, 2, 4 and
                ' setup_serial(3) = 3. At i = 3, row index 2 holds sno 4, so it is renumbered to 3
                ' and rewritten. After the re-read there are three rows, so at i = 4 the range 4
                ' To 3 is empty and entry 4 is inserted.
                For ik As Integer = i To dtable.Rows.Count
                    Dim dr As DataRow = dtable.Rows(ik - 1)
                    ' Late-bound Object comparisons between the row values and the array entries,
                    ' checked in the order sno, field, usedfor, misc2. The first mismatch picks
                    ' the branch.
                    If dr("sno") = setup_serial(ik) Then
                        If dr("field") = setup_question(ik) Then
                            If dr("usedfor") = setup_answer(ik) Then
                                If dr("misc2") = setup_Defaultans(ik) Then
                                    MatchFound = True
                                    Exit For
                                Else
                                    ' sno, field and usedfor match and only misc2 differs. The row
                                    ' is rewritten from entry ik, keyed by the sno it already has.
                                    MatchFound = True
                                    'This Updates Minor Field
                                    Dim cmd3 As OleDbCommand = New OleDbCommand
                                    cmd3 = New OleDbCommand
                                    cmd3.Connection = co
                                    ' The UPDATE rewrites sno, field, usedfor and misc2, and
                                    ' resets misc and misc1 to the fixed DEFAULT strings. frmtype,
                                    ' frmhead and frmname are left as they were, so only the
                                    ' INSERT paths ever set those columns.
                                    cmd3.CommandText = "update mdoc set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where frmtype = 'DEFAULT' and sno=?"
                                    cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(ik)))
                                    cmd3.Parameters.AddWithValue("@field", setup_question(ik))
                                    cmd3.Parameters.AddWithValue("@usedfor", setup_answer(ik))
                                    cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                                    cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                                    cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(ik))
                                    ' The seventh value fills WHERE sno=?. Because sno already
                                    ' matched, setup_serial(ik) equals the row's own sno here.
                                    ' Appending "" before Val makes an empty or Nothing serial
                                    ' read as 0.
                                    cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(ik) & ""))
                                    co.Open()
                                    cmd3.ExecuteNonQuery()
                                    co.Close()

                                    ' Re-read after the write, so the next pass pairs positions
                                    ' with the table as it now stands.
                                    qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                                    Dim adp2 As New OleDbDataAdapter(qur, co)
                                    dtable = New DataTable
                                    co.Open()
                                    adp2.Fill(dtable)
                                    co.Close()
                                    Exit For
                                End If
                            Else
                                ' usedfor differs while sno and field match. The same full rewrite
                                ' is issued as in the misc2 case.
                                MatchFound = True
                                'This Updates Major Field
                                Dim cmd3 As OleDbCommand = New OleDbCommand
                                cmd3 = New OleDbCommand
                                cmd3.Connection = co
                                cmd3.CommandText = "update mdoc set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  frmtype = 'DEFAULT' and sno=?"
                                cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(ik)))
                                cmd3.Parameters.AddWithValue("@field", setup_question(ik))
                                cmd3.Parameters.AddWithValue("@usedfor", setup_answer(ik))
                                cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                                cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                                cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(ik))
                                cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(ik) & ""))
                                co.Open()
                                cmd3.ExecuteNonQuery()
                                co.Close()

                                ' Same re-read as after the other writes; without it the next pass
                                ' would compare against stale positions.
                                qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                                Dim adp2 As New OleDbDataAdapter(qur, co)
                                dtable = New DataTable
                                co.Open()
                                adp2.Fill(dtable)
                                co.Close()
                                Exit For
                            End If
                        Else
                            ' field differs while sno matches. The row is rewritten the same way
                            ' and keyed by its unchanged sno.
                            MatchFound = True
                            'This Updates Major Field
                            Dim cmd3 As OleDbCommand = New OleDbCommand
                            cmd3 = New OleDbCommand
                            cmd3.Connection = co
                            cmd3.CommandText = "update mdoc set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  frmtype = 'DEFAULT' and sno=?"
                            cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(ik)))
                            cmd3.Parameters.AddWithValue("@field", setup_question(ik))
                            cmd3.Parameters.AddWithValue("@usedfor", setup_answer(ik))
                            cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                            cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                            cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(ik))
                            cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(ik) & ""))
                            co.Open()
                            cmd3.ExecuteNonQuery()
                            co.Close()

                            ' Refreshes dtable before leaving the inner loop, so the next i sees
                            ' the rewritten row in its sorted place.
                            qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                            Dim adp2 As New OleDbDataAdapter(qur, co)
                            dtable = New DataTable
                            co.Open()
                            adp2.Fill(dtable)
                            co.Close()
                            Exit For
                        End If
                    Else
                        ' The sno at this position differs from setup_serial(ik), so the row found
                        ' here is moved to the expected serial and given entry ik's text. Unlike
                        ' the other branches, the WHERE key is the row's current sno. Any other
                        ' DEFAULT row sharing that sno is rewritten too.
                        MatchFound = True
                        'for ReArranging SerialNumber
                        Dim cmd3 As OleDbCommand = New OleDbCommand
                        cmd3 = New OleDbCommand
                        cmd3.Connection = co
                        cmd3.CommandText = "update mdoc set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  frmtype = 'DEFAULT' and sno=?"
                        cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(ik)))
                        cmd3.Parameters.AddWithValue("@field", setup_question(ik))
                        cmd3.Parameters.AddWithValue("@usedfor", setup_answer(ik))
                        cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                        cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                        cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(ik))
                        ' Appending "" turns a null sno into an empty string, which Val reads as
                        ' 0.
                        cmd3.Parameters.AddWithValue("@oldsno", Val(dr("sno") & ""))
                        co.Open()
                        cmd3.ExecuteNonQuery()
                        co.Close()

                        ' After renumbering, the sort by sno may move rows, so the table has to be
                        ' read again before position i+1 is examined.
                        qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                        Dim adp2 As New OleDbDataAdapter(qur, co)
                        dtable = New DataTable
                        co.Open()
                        adp2.Fill(dtable)
                        co.Close()
                        Exit For
                    End If
                Next
                ' Reached only when the table has fewer than i rows. Entry i is appended and the
                ' table read again, so the row count grows by one for the next pass.
                If MatchFound = False Then
                    Dim cmd3 As OleDbCommand = New OleDbCommand
                    cmd3 = New OleDbCommand
                    cmd3.Connection = co
                    cmd3.CommandText = "INSERT INTO mdoc(sno,frmtype,frmhead,frmname,field,usedfor,misc,misc1,misc2)VALUES(?,?,?,?,?,?,?,?,?) "
                    cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                    cmd3.Parameters.AddWithValue("@frmtype", setup_Type(i))
                    cmd3.Parameters.AddWithValue("@frmhead", setup_style(i))
                    cmd3.Parameters.AddWithValue("@frmname", setup_fldname(i))
                    cmd3.Parameters.AddWithValue("@field", setup_question(i))
                    cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                    cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                    cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                    cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                    co.Open()
                    cmd3.ExecuteNonQuery()
                    co.Close()

                    qur = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
                    Dim adp4 As New OleDbDataAdapter(qur, co)
                    dtable = New DataTable
                    co.Open()
                    adp4.Fill(dtable)
                    co.Close()
                End If
            End If
            ' Progress shows i of 48. For example, i = 12 gives Math.Round(12 / 48 * 100, 0) = 25
            ' %, and i = 1 gives 2 %.
            IndexUpdateForm.ProgressBar1.Value = i
            IndexUpdateForm.lblCentre.Text = Math.Round(i / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
            IndexUpdateForm.Refresh()
        Next
        co.Close()
    End Sub

    ''' <summary>
    ''' Applies the same position-by-position alignment to smsDefSetups rows with smstype 'DEFAULT'
    ''' and setup_* entries 1 to 36. The connection stays open across the whole loop. The table is
    ''' read at the top of every pass rather than after each write. Comparisons and parameters use i
    ''' directly, which equals ik whenever the inner loop runs.
    ''' </summary>
    Sub update_Default_SMS_name_AtDataUpdationOnly()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        ' Runs before the setup_* arrays are read below. Whatever entries 1 to 36 hold after this
        ' call is what gets compared and written.
        NewSetupUpdateModule.reArange_SMSsetups()

        ' Maximum is 48 while the loop below stops at 36, so the last pass leaves the bar at 36 of
        ' 48.
        IndexUpdateForm.ProgressBar1.Maximum = 48
        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 48
        IndexUpdateForm.Refresh()

        Dim fs As String = Space(100)
        Dim query As String = String.Empty
        Dim cmd As New OleDbCommand

        Dim Fields As String = ""
        Dim MatchFound As Boolean = False
        Dim dtable As DataTable
        Dim co As New OleDbConnection
        Dim qur As String = String.Empty
        co.ConnectionString = CompanyModule.connectionString
        ' Opened once here and closed after the loop. Every fill and command in the loop reuses
        ' this open connection.
        co.Open()
        MatchFound = False
        For i As Integer = 1 To 36
            ' Read on every pass, so the write made on the previous pass is already reflected in
            ' the sno order before row i-1 is taken.
            qur = "select * from smsDefSetups WHERE smstype = 'DEFAULT' order by sno"
            Dim adp1 As New OleDbDataAdapter(qur, co)
            dtable = New DataTable
            adp1.Fill(dtable)
            MatchFound = False
            ' An empty table gets entry i inserted. The next pass re-reads the table and then
            ' takes the Else branch.
            If dtable.Rows.Count = 0 Then
                Dim cmd3 As OleDbCommand = New OleDbCommand
                cmd3 = New OleDbCommand
                cmd3.Connection = co
                ' Placeholders bind by position. smstype comes from setup_Type(i), so the new row
                ' is only picked up by the 'DEFAULT' query if that entry is DEFAULT.
                cmd3.CommandText = "INSERT INTO smsDefSetups(sno,smstype,smshead,smsname,field,usedfor,misc,misc1,misc2)VALUES(?,?,?,?,?,?,?,?,?) "
                cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                cmd3.Parameters.AddWithValue("@smstype", setup_Type(i))
                cmd3.Parameters.AddWithValue("@smshead", setup_style(i))
                cmd3.Parameters.AddWithValue("@smsname", setup_fldname(i))
                cmd3.Parameters.AddWithValue("@field", setup_question(i))
                cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                cmd3.ExecuteNonQuery()
            Else
                ' As in the format routine, every branch exits, so only row i-1 is checked. With
                ' fewer than i rows the range is empty, nothing runs, and the insert below
                ' follows.
                For ik As Integer = i To dtable.Rows.Count
                    Dim dr As DataRow = dtable.Rows(ik - 1)
                    ' Compared against entry i. Because ik starts at i and the loop never
                    ' advances, this is the same pairing the format routine makes with ik.
                    If dr("sno") = setup_serial(i) Then
                        If dr("field") = setup_question(i) Then
                            If dr("usedfor") = setup_answer(i) Then
                                If dr("misc2") = setup_Defaultans(i) Then
                                    MatchFound = True
                                    Exit For
                                Else
                                    ' Only misc2 differs. The row is rewritten from entry i and
                                    ' keyed by its matching sno.
                                    MatchFound = True
                                    'This Updates Minor Field
                                    Dim cmd3 As OleDbCommand = New OleDbCommand
                                    cmd3 = New OleDbCommand
                                    cmd3.Connection = co
                                    ' The seven values bind in order, the last one being the WHERE
                                    ' sno. The update leaves smshead and smsname untouched.
                                    cmd3.CommandText = "update smsDefSetups set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where smstype = 'DEFAULT' and sno=?"
                                    cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                                    cmd3.Parameters.AddWithValue("@field", setup_question(i))
                                    cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                                    cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                                    cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                                    cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                                    cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(i) & ""))
                                    cmd3.ExecuteNonQuery()
                                    Exit For
                                End If
                            Else
                                ' usedfor differs while sno and field match, so the full rewrite
                                ' is issued.
                                MatchFound = True
                                'This Updates Major Field
                                Dim cmd3 As OleDbCommand = New OleDbCommand
                                cmd3 = New OleDbCommand
                                cmd3.Connection = co
                                cmd3.CommandText = "update smsDefSetups set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  smstype = 'DEFAULT' and sno=?"
                                cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                                cmd3.Parameters.AddWithValue("@field", setup_question(i))
                                cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                                cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                                cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                                cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                                cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(i) & ""))
                                cmd3.ExecuteNonQuery()
                                Exit For
                            End If
                        Else
                            ' field differs while sno matches. The row is rewritten and keyed by
                            ' the same sno.
                            MatchFound = True
                            'This Updates Major Field
                            Dim cmd3 As OleDbCommand = New OleDbCommand
                            cmd3 = New OleDbCommand
                            cmd3.Connection = co
                            cmd3.CommandText = "update smsDefSetups set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  smstype = 'DEFAULT' and sno=?"
                            cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                            cmd3.Parameters.AddWithValue("@field", setup_question(i))
                            cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                            cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                            cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                            cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                            cmd3.Parameters.AddWithValue("@oldsno", Val(setup_serial(i) & ""))
                            cmd3.ExecuteNonQuery()
                            Exit For
                        End If
                    Else
                        ' The sno at this position is not setup_serial(i). The row is moved to
                        ' that serial by keying the update on its current sno.
                        MatchFound = True
                        'for ReArranging SerialNumber
                        Dim cmd3 As OleDbCommand = New OleDbCommand
                        cmd3 = New OleDbCommand
                        cmd3.Connection = co
                        cmd3.CommandText = "update smsDefSetups set sno=?,field=?,usedfor=?,misc=?,misc1=?,misc2=? where  smstype = 'DEFAULT' and sno=?"
                        cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                        cmd3.Parameters.AddWithValue("@field", setup_question(i))
                        cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                        cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                        cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                        cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                        ' A null sno becomes "" after the append, and Val then gives 0.
                        cmd3.Parameters.AddWithValue("@oldsno", Val(dr("sno") & ""))
                        cmd3.ExecuteNonQuery()
                        Exit For
                    End If
                Next
                ' Reached only when the table has fewer than i rows. The table is not read again
                ' here because the next pass reads it at the top.
                If MatchFound = False Then ''Means Question Not Available at any part
                    Dim cmd3 As OleDbCommand = New OleDbCommand
                    cmd3 = New OleDbCommand
                    cmd3.Connection = co
                    cmd3.CommandText = "INSERT INTO smsDefSetups(sno,smstype,smshead,smsname,field,usedfor,misc,misc1,misc2) VALUES(?,?,?,?,?,?,?,?,?) "
                    cmd3.Parameters.AddWithValue("@sno", Val(setup_serial(i)))
                    cmd3.Parameters.AddWithValue("@smstype", setup_Type(i))
                    cmd3.Parameters.AddWithValue("@smshead", setup_style(i))
                    cmd3.Parameters.AddWithValue("@smsname", setup_fldname(i))
                    cmd3.Parameters.AddWithValue("@field", setup_question(i))
                    cmd3.Parameters.AddWithValue("@usedfor", setup_answer(i))
                    cmd3.Parameters.AddWithValue("@misc", "DEFAULT")
                    cmd3.Parameters.AddWithValue("@misc1", "DEFAULT,SELECT")
                    cmd3.Parameters.AddWithValue("@misc2", setup_Defaultans(i))
                    cmd3.ExecuteNonQuery()

                End If
            End If
            IndexUpdateForm.ProgressBar1.Value = i
            ' With the maximum at 48, i = 36 gives Math.Round(36 / 48 * 100, 0) = 75 %.
            IndexUpdateForm.lblCentre.Text = Math.Round(i / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
            IndexUpdateForm.Refresh()
        Next
        co.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds butpath when some rows have no usid. Those rows become templates, the whole table
    ''' is emptied, and each template is inserted again once per id found in the login table of the
    ''' separate login database. When no row has a null usid, nothing is changed. The progress panel
    ''' is shown and reset but never advanced.
    ''' </summary>
    Sub update_ErrorsIn_ButPath_DeleteDuplicateUsers()

        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim co As New OleDbConnection
        Dim cmd As OleDbCommand

        co.ConnectionString = CompanyModule.connectionString
        co.Open()
        Try
            Dim qur As String = String.Empty
            cmd = New OleDbCommand
            ' Only rows with a null usid are kept in ctemp. They are the templates for the
            ' rebuild.
            qur = "select * from butpath where usid IS NULL"
            cmd = New OleDbCommand(qur, co)
            Dim amp As New OleDbDataAdapter(cmd)
            Dim ctemp As New DataTable
            amp.Fill(ctemp)
            ' With no null-usid rows, the table is left untouched.
            If ctemp.Rows.Count > 0 Then
                cmd = New OleDbCommand
                cmd.Connection = co
                ' Deletes every butpath row, including rows that already had a usid. Only the
                ' ctemp templates are written back, so those user rows are gone after this runs.
                cmd.CommandText = "delete from butpath"
                cmd.ExecuteNonQuery()


                Dim conLogin As New OleDbConnection
                ' Login ids live in a different database, reached through connectionStringLogin.
                ' That connection is open only long enough to fill dtLogin.
                conLogin.ConnectionString = CompanyModule.connectionStringLogin
                conLogin.Open()
                cmd = New OleDbCommand
                cmd.Connection = conLogin
                cmd.CommandText = "select id from login"
                Dim adpLogin As New OleDbDataAdapter(cmd)
                Dim dtLogin As New DataTable
                adpLogin.Fill(dtLogin)
                conLogin.Close()

                ' One row is inserted per login id per template; for example, 2 ids and 3
                ' templates give 6 rows. If login holds no ids, butpath stays empty after the
                ' delete.
                For Each rcusid As DataRow In dtLogin.Rows
                    For Each dr As DataRow In ctemp.Rows
                        cmd = New OleDbCommand
                        cmd.Connection = co
                        ' Only id, commname and path are carried over from each template. usid
                        ' comes from the login id, tasktype is fixed at B, and remark1 is an empty
                        ' string, so rows for different users share the same id.
                        cmd.CommandText = "insert into butpath(id,commname,path,usid,tasktype,remark1) values(?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@id", dr.Item("id"))
                        cmd.Parameters.AddWithValue("@commname", dr.Item("commname"))
                        cmd.Parameters.AddWithValue("@path", dr.Item("path"))
                        cmd.Parameters.AddWithValue("@usid", rcusid.Item("id"))
                        cmd.Parameters.AddWithValue("@tasktype", "B")
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.ExecuteNonQuery()
                    Next
                Next
            End If
        Catch ex As Exception

        End Try

        ' Any exception in the Try is caught and ignored. A failure after the delete leaves
        ' butpath holding only the rows inserted so far. co is closed here whether or not an
        ' exception was caught.
        co.Close()

    End Sub


End Module
