' Runs as one ordered pass over a shared OLE DB connection: an external rearrange call, removal of
' every setups row whose serial repeats, caching of setups and slipno into DataSets, topping
' slipno up to two rows, a sweep over entries 1 to 523, and a final voucher start value. During
' the sweep, each entry is inserted, rewritten or left alone depending on how the cached setups
' row for its serial compares. A default answer is packed into a fixed position and length inside
' a slipno text field, written back by UPDATE, then stored in the cached slipno row so later
' entries sharing that field build on it. The cached setups table is reloaded only after an insert
' in the non-empty path, which keeps its rows in step with the serials the sweep looks for.
Imports System.Data.OleDb
Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Brings the setups table in line with the built-in setup_* lists (entries 1 to 523) and fills
    ''' default answers into slipno fields. It opens its own connection from connectionString.
    ''' </summary>
    Sub update_newSetups_atDataUpdateOnly()
        ' Declared outside the Try so the Finally block can reach it; it stays Nothing if anything
        ' fails before the connection is created, and Dispose is then skipped.
        Dim mConnection As OleDbConnection = Nothing

        Try


            ' Called inside the Try, before this method's connection is opened, so an exception
            ' from it is reported by the handler below and none of the later steps run.
            NewSetupUpdateModule.setups_Rearange()
            ' Working buffer for one slipno field; every use reassigns it from a cached row before
            ' the Mid statement writes into it, so these initial 100 spaces are never read.
            Dim rr_wholeLine As String = Space(100)
            ' Used only by the voucher step after the sweep.
            Dim cmd As OleDbCommand

            Dim txn_cmd As String = String.Empty

            Dim txn_slipno_cmd As String = String.Empty
            Dim m_slip10Dataset As New DataSet

            Dim sql As String = String.Empty

            Dim m_ds As DataSet
            Dim dr As DataRow


            ' Reset so a value left by an earlier call does not count as a match.
            NewSetupUpdateModule.foundSetup = False

            ' The work runs on the UI thread, so the form is refreshed by hand after each change
            ' to repaint it.
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            mainform.Refresh()

            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            ' 523 matches the loop's upper bound, one step per built-in entry.
            IndexUpdateForm.ProgressBar1.Maximum = 523
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 523
            IndexUpdateForm.Refresh()


            ' This one connection is shared by every command and adapter below and stays open
            ' until the sweep and the voucher step finish.
            mConnection = New OleDbConnection
            mConnection.ConnectionString = connectionString
            mConnection.Open()


            ' Returns one row per repeated serial, for example serial 7 stored three times gives a
            ' single row with numc 3, so each repeated serial causes exactly one DELETE below.
            sql = "select serial, count(serial) as numc from setups group by serial having (count(serial)>1)"

            ' The adapter is built on the already open connection; Fill leaves an open connection
            ' open, so the commands that follow can keep using it.
            Dim da As New OleDbDataAdapter(sql, mConnection)
            m_ds = New DataSet()
            da.Fill(m_ds, "temp")
            For Each dupRow As DataRow In m_ds.Tables("temp").Rows
                ' Every row whose serial appears more than once is deleted, and none is kept. The
                ' loop below then finds no row for that serial and inserts it fresh from the
                ' built-in list.
                sql = "delete from setups where serial=" & dupRow("serial")
                ' Runs right away on the shared connection, so all deletions are in the database
                ' before setups is read into the cache.
                Dim cmd1 As New OleDbCommand(sql, mConnection)
                cmd1.ExecuteNonQuery()
            Next

            ' Read after the deletions so the cached table holds at most one row per serial.
            sql = "select * from setups  order by serial"

            da = New OleDbDataAdapter(sql, mConnection)
            m_ds = New DataSet()
            ' These cached rows are what the sweep compares against; rows written by UPDATE are
            ' not re-read, only an insert in the non-empty path reloads this table.
            da.Fill(m_ds, "setups_Table")


            txn_slipno_cmd = "select * from slipno order by srno"
            ' Ordered by srno so that row index 0 is srno 1 and index 1 is srno 2, the mapping the
            ' default writes and the voucher step depend on.
            Dim oleda As New OleDbDataAdapter(txn_slipno_cmd, mConnection)
            m_slip10Dataset = New DataSet ' recordset clear
            oleda.Fill(m_slip10Dataset, "slipno_Table")

            ' Defaults address slipno rows by position and the voucher step reads the first row,
            ' so at least two rows must exist before either runs.
            If m_slip10Dataset.Tables("slipno_Table").Rows.Count < 2 Then
                ' Tops the table up to two rows, numbering on from the current count. With no rows
                ' it inserts srno 1 and 2, and with one row it inserts srno 2.
                For icount As Integer = 1 To (2 - m_slip10Dataset.Tables("slipno_Table").Rows.Count)
                    Dim cmd_addslipRecord As New OleDbCommand
                    cmd_addslipRecord.Connection = mConnection
                    ' The new srno is the count read before the loop plus icount; the cached count
                    ' does not change while inserting, so no number repeats within this loop.
                    cmd_addslipRecord.CommandText = "insert into slipno(srno) values(" & m_slip10Dataset.Tables("slipno_Table").Rows.Count + icount & ") "
                    cmd_addslipRecord.ExecuteNonQuery()
                Next
                ' Reloaded so the new rows can be read by index when defaults are written.
                txn_slipno_cmd = "select * from slipno order by srno"
                oleda = New OleDbDataAdapter(txn_slipno_cmd, mConnection)
                m_slip10Dataset = New DataSet ' recordset clear
                oleda.Fill(m_slip10Dataset, "slipno_Table")
            End If

            For I As Integer = 1 To 523

                NewSetupUpdateModule.foundSetup = False
                ' An empty setups table gets every entry inserted without searching. m_ds is not
                ' reloaded in this branch, so all 523 entries take this path.
                If m_ds.Tables("setups_Table").Rows.Count < 1 Then
                    ' Reached only when the cached setups table had no rows at all, which covers a
                    ' table that was empty or lost every row to the duplicate cleanup.
                    Dim cmd_insertSetup = New OleDbCommand
                    cmd_insertSetup.Connection = mConnection
                    ' OLE DB binds ? placeholders by position, not by name, so the AddWithValue
                    ' calls must stay in the same order as the column list.
                    cmd_insertSetup.CommandText = "INSERT INTO setups(serial,type,style,question,fldname,answer,[position],length,position2) VALUES(?,?,?,?,?,?,?,?,?)"
                    ' Val turns the list text into a number for the numeric columns, reading
                    ' leading digits and giving 0 for text with none.
                    cmd_insertSetup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                    cmd_insertSetup.Parameters.AddWithValue("@type", setup_Type(I))
                    cmd_insertSetup.Parameters.AddWithValue("@style", setup_style(I))
                    cmd_insertSetup.Parameters.AddWithValue("@question", setup_question(I))
                    cmd_insertSetup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                    cmd_insertSetup.Parameters.AddWithValue("@answer", setup_answer(I))
                    cmd_insertSetup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                    cmd_insertSetup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                    cmd_insertSetup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                    ' Each insert runs at once with no transaction, so an exception on a later
                    ' entry leaves the earlier inserts in place.
                    cmd_insertSetup.ExecuteNonQuery()

                    ' "@" marks an entry with no default. On a fresh insert the default is written
                    ' without checking what the slot holds.
                    If Trim(setup_Default(I)) <> "@" Then
                        ' The row index is position2 minus 1, so srno 1 is row 0 and srno 2 is row
                        ' 1 under the order by srno. position2 must not exceed the slipno row
                        ' count. The 250 padding spaces (as the setups screen pads) let the slot
                        ' start past the current end of the stored text, also where the entries
                        ' before it have no default. For example, stored "AB" with position 5,
                        ' length 3 and default "X" gives "AB  X" followed by spaces.
                        rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(250)
                        ' The Mid statement overwrites in place and never changes the string's
                        ' length: a default longer than length is cut, for example length 2 with
                        ' default "XYZ" writes "XY", and a shorter default replaces only as many
                        ' characters as it has.
                        Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                        Dim cmd_update = New OleDbCommand
                        cmd_update.Connection = mConnection
                        ' The column name comes from the built-in list and cannot be a parameter,
                        ' so it is joined into the SQL text. The value itself is passed as a
                        ' parameter.
                        cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                        ' Trim removes the padding at both ends of the text before it is stored.
                        cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                        cmd_update.ExecuteNonQuery()
                        ' The cached row is updated so later entries packed into the same field
                        ' and row build on this value, not on the one read before this step.
                        m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine
                    End If

                Else
                    For j As Integer = I To m_ds.Tables("setups_Table").Rows.Count
                        dr = m_ds.Tables("setups_Table").Rows(j - 1)

                        ' Only question, answer, style, position, fldname and position2 are
                        ' compared. A difference in type or length alone leaves the stored row
                        ' unchanged.
                        If Val(dr("serial").ToString) = Val(I) Then
                            ' A row with another serial matches none of these branches and the
                            ' scan moves on; once the serial matches, every branch below ends with
                            ' Exit For, so at most one row is handled per entry.
                            If Trim(dr("question").ToString) = Trim(setup_question(I)) Then
                                If Trim(dr("answer").ToString) = Trim(setup_answer(I)) Then
                                    If Trim(dr("style").ToString) = Trim(setup_style(I)) Then
                                        If Val(dr("position").ToString) = Val(setup_position(I)) Then
                                            If Trim(dr("fldname").ToString) = Trim(setup_fldname(I)) Then
                                                ' position2 is compared as text, and & String.Empty
                                                ' turns a null into "" before Trim.
                                                If Trim(dr("position2") & String.Empty) = Trim(setup_RowNo(I)) Then
                                                    '8929---2.9.2020
                                                    NewSetupUpdateModule.foundSetup = True
                                                    ' Exact match: nothing is written and the default is
                                                    ' not reapplied.
                                                    Exit For
                                                Else
                                                    ' A compared field differs, so the whole row is
                                                    ' rewritten from the built-in list, keyed by its
                                                    ' serial.
                                                    NewSetupUpdateModule.foundSetup = True
                                                    ' The six mismatch branches repeat this rewrite and
                                                    ' default step; a change to one has to be made in
                                                    ' each, and the question branch also differs in how
                                                    ' it caches the result.
                                                    Dim cmd_update_setup = New OleDbCommand
                                                    cmd_update_setup.Connection = mConnection
                                                    ' The WHERE clause uses the serial from the built-in
                                                    ' entry, so the row rewritten is the one whose
                                                    ' serial equals Val(setup_serial(I)), and the serial
                                                    ' column itself is set to that same value.
                                                    cmd_update_setup.CommandText = "update setups set serial=?,type=?,style=?,question=?,fldname=?,answer=?," &
                                                        "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                                    cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                                    cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                                    cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                                    cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                                    cmd_update_setup.ExecuteNonQuery()

                                                    ' "@" means there is no default to fill, so only the
                                                    ' setups row is rewritten.
                                                    If Trim(setup_Default(I)) = "@" Then
                                                        ' Leaving here also skips the slipno read, so an
                                                        ' entry with no default never touches slipno.
                                                        Exit For
                                                    End If
                                                    ' Twenty spaces are padded here, against 250 in the
                                                    ' empty-table path; because the Mid statement cannot
                                                    ' lengthen the string, this pad sets how far past
                                                    ' the stored text the slot can begin.
                                                    rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                                    ' A value already in this slot is kept, and the
                                                    ' default goes only into a blank slot. The insert
                                                    ' paths differ: they write the default whatever the
                                                    ' slot holds.
                                                    If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                                        Exit For
                                                    End If
                                                    ' Only the slot's own characters change; text on
                                                    ' either side of it within the field is left as it
                                                    ' was.
                                                    Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                                    Dim cmd_update = New OleDbCommand
                                                    cmd_update.Connection = mConnection
                                                    ' srno comes from the entry's position2 value, the
                                                    ' same number used to choose the cached row, so the
                                                    ' database row and the cached row are the same one.
                                                    cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=?  where srno=" & Val(setup_RowNo(I))
                                                    cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                                    cmd_update.ExecuteNonQuery()
                                                    ' The cache keeps the padded text, not the trimmed
                                                    ' value written to the database; the next read of
                                                    ' this field appends a further pad to it.
                                                    m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine

                                                    ' Leaves the scan once the default is written, so no
                                                    ' later row with the same serial is considered for
                                                    ' this entry.
                                                    Exit For
                                                End If
                                            Else
                                                ' Reached when fldname differs; the body is the same
                                                ' rewrite, blank-slot check and default write as the
                                                ' position2 branch above.
                                                NewSetupUpdateModule.foundSetup = True
                                                Dim cmd_update_setup = New OleDbCommand
                                                cmd_update_setup.Connection = mConnection
                                                cmd_update_setup.CommandText = "update setups set serial=?,type=?,style=?,question=?,fldname=?,answer=?," &
                                                    "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                                cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                                cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                                cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                                cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                                cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                                cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                                cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                                cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                                cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                                cmd_update_setup.ExecuteNonQuery()

                                                ' As above, an entry marked "@" stops after the
                                                ' setups row is rewritten.
                                                If Trim(setup_Default(I)) = "@" Then
                                                    Exit For
                                                End If
                                                rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                                ' The default is written only when the slot at the
                                                ' entry's position and length is blank.
                                                If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                                    Exit For
                                                End If
                                                Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                                Dim cmd_update = New OleDbCommand
                                                cmd_update.Connection = mConnection
                                                cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=?  where srno=" & Val(setup_RowNo(I))
                                                cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                                cmd_update.ExecuteNonQuery()
                                                m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine

                                                Exit For
                                            End If
                                        Else
                                            ' Reached when position differs; the steps match the
                                            ' branches above, and the slot read uses the new
                                            ' position from the built-in list.
                                            NewSetupUpdateModule.foundSetup = True
                                            Dim cmd_update_setup = New OleDbCommand
                                            cmd_update_setup.Connection = mConnection
                                            cmd_update_setup.CommandText = "update setups set serial=?,type=?,style=?,question=?,fldname=?,answer=?," &
                                                "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                            cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                            cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                            cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                            cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                            cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                            cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                            cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                            cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                            cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                            cmd_update_setup.ExecuteNonQuery()

                                            ' An entry marked "@" stops after the setups rewrite.
                                            If Trim(setup_Default(I)) = "@" Then
                                                Exit For
                                            End If
                                            rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                            ' A slot that already holds text is left untouched.
                                            If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                                Exit For
                                            End If
                                            Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                            Dim cmd_update = New OleDbCommand
                                            cmd_update.Connection = mConnection
                                            cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                                            cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                            cmd_update.ExecuteNonQuery()
                                            m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine

                                            Exit For
                                        End If
                                    Else
                                        ' Reached when style differs; the rewrite and default
                                        ' steps are the same as in the branches above.
                                        NewSetupUpdateModule.foundSetup = True
                                        Dim cmd_update_setup = New OleDbCommand
                                        cmd_update_setup.Connection = mConnection
                                        cmd_update_setup.CommandText = "update setups set serial=?,type=?,style=?,question=?,fldname=?,answer=?," &
                                            "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                        cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                        cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                        cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                        cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                        cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                        cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                        cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                        cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                        cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                        cmd_update_setup.ExecuteNonQuery()

                                        If Trim(setup_Default(I)) = "@" Then
                                            Exit For
                                        End If
                                        rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                        ' Existing text in the slot is kept.
                                        If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                            Exit For
                                        End If
                                        Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                        Dim cmd_update = New OleDbCommand
                                        cmd_update.Connection = mConnection
                                        cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                                        cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                        cmd_update.ExecuteNonQuery()
                                        m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine

                                        Exit For
                                    End If
                                Else
                                    ' Reached when answer differs; the same rewrite and blank-slot
                                    ' default write follow.
                                    NewSetupUpdateModule.foundSetup = True
                                    Dim cmd_update_setup = New OleDbCommand
                                    cmd_update_setup.Connection = mConnection
                                    cmd_update_setup.CommandText = "update setups set serial=?,type=?,style=?,question=?,fldname=?,answer=?," &
                                        "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                    cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                    cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                    cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                    cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                    cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                    cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                    cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                    cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                    cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                    cmd_update_setup.ExecuteNonQuery()

                                    If Trim(setup_Default(I)) = "@" Then
                                        Exit For
                                    End If
                                    rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                    ' A non-blank slot ends the entry here.
                                    If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                        Exit For
                                    End If
                                    Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                    Dim cmd_update = New OleDbCommand
                                    cmd_update.Connection = mConnection
                                    cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                                    cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                    cmd_update.ExecuteNonQuery()
                                    m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine

                                    Exit For
                                End If
                            Else
                                ' Reached when question differs. This copy brackets type and
                                ' spells QUESTION in capitals in the SQL text, and it is the only
                                ' branch that converts the cached value by column type.
                                NewSetupUpdateModule.foundSetup = True
                                Dim cmd_update_setup = New OleDbCommand
                                cmd_update_setup.Connection = mConnection
                                cmd_update_setup.CommandText = "update setups set serial=?,[type]=?,style=?,QUESTION=?,fldname=?,answer=?," &
                                    "[position]=?,length=?,position2=? where serial=" & Val(setup_serial(I))
                                cmd_update_setup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                                cmd_update_setup.Parameters.AddWithValue("@type", setup_Type(I))
                                cmd_update_setup.Parameters.AddWithValue("@style", setup_style(I))
                                cmd_update_setup.Parameters.AddWithValue("@question", setup_question(I))
                                cmd_update_setup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                                cmd_update_setup.Parameters.AddWithValue("@answer", setup_answer(I))
                                cmd_update_setup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                                cmd_update_setup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                                cmd_update_setup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                                cmd_update_setup.ExecuteNonQuery()

                                If Trim(setup_Default(I)) = "@" Then
                                    Exit For
                                End If
                                rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                                ' Only a blank slot receives the default.
                                If Trim(Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) & String.Empty).Length <> 0 Then
                                    Exit For
                                End If
                                Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                                Dim cmd_update = New OleDbCommand
                                cmd_update.Connection = mConnection
                                cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                                cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                                cmd_update.ExecuteNonQuery()
                                ' A non-string slipno column gets the number from Val instead of
                                ' the padded text.
                                If m_slip10Dataset.Tables("slipno_table").Columns(setup_fldname(I)).DataType <> GetType(String) Then
                                    ' The If above names the table "slipno_table";
                                    ' DataTableCollection falls back to a case-insensitive match
                                    ' when only one table fits, so it reaches the same cached
                                    ' table. Val skips spaces and reads the leading number, for
                                    ' example "  42  " gives 42.
                                    m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = Val(rr_wholeLine)
                                Else
                                    m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine
                                End If
                                Exit For
                            End If
                        End If
                    Next
                    ' The scan found no row with serial I, so the entry is inserted as new.
                    If Not foundSetup Then '2.10.22

                        ' The insert runs only after the whole scan, so a serial match anywhere in
                        ' the scan prevents it.
                        Dim cmd_insertSetup = New OleDbCommand
                        cmd_insertSetup.Connection = mConnection
                        cmd_insertSetup.CommandText = "INSERT INTO setups(serial,type,style,QUESTION,fldname,answer,[position],length,position2) VALUES(?,?,?,?,?,?,?,?,?)"
                        cmd_insertSetup.Parameters.AddWithValue("@serial", Val(setup_serial(I)))
                        cmd_insertSetup.Parameters.AddWithValue("@type", setup_Type(I))
                        cmd_insertSetup.Parameters.AddWithValue("@style", setup_style(I))
                        cmd_insertSetup.Parameters.AddWithValue("@question", setup_question(I))
                        cmd_insertSetup.Parameters.AddWithValue("@fldname", setup_fldname(I))
                        cmd_insertSetup.Parameters.AddWithValue("@answer", setup_answer(I))
                        cmd_insertSetup.Parameters.AddWithValue("@position", Val(setup_position(I)))
                        cmd_insertSetup.Parameters.AddWithValue("@length", Val(setup_lenght(I)))
                        cmd_insertSetup.Parameters.AddWithValue("@position2", Val(setup_RowNo(I)))
                        cmd_insertSetup.ExecuteNonQuery()
                        If Trim(setup_Default(I)) <> "@" Then
                            ' Same 20-space pad as the rewrite branches; unlike them, no blank
                            ' check runs here, so the default replaces whatever the slot holds.
                            rr_wholeLine = m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)).ToString & Space(20)
                            Mid(rr_wholeLine, Val(setup_position(I)), Val(setup_lenght(I))) = Trim(setup_Default(I))
                            Dim cmd_update = New OleDbCommand
                            cmd_update.Connection = mConnection
                            cmd_update.CommandText = "UPDATE slipno SET " & Trim(setup_fldname(I)) & "=? where srno=" & Val(setup_RowNo(I))
                            cmd_update.Parameters.AddWithValue("@a", Trim(rr_wholeLine))
                            cmd_update.ExecuteNonQuery()
                            ' Cached as in the other paths so later entries packed into this field
                            ' see the default.
                            m_slip10Dataset.Tables("slipno_Table").Rows(Val(setup_RowNo(I)) - 1).Item(setup_fldname(I)) = rr_wholeLine
                        End If
                        '2.10.22--reload setups
                        sql = "select * from setups  order by serial"

                        da = New OleDbDataAdapter(sql, mConnection)
                        m_ds = New DataSet()
                        da.Fill(m_ds, "setups_Table")
                    End If

                End If


                IndexUpdateForm.ProgressBar1.Value = I
                ' For example, I = 262 gives 262 / 523 * 100 = 50.1, shown as "50 %".
                IndexUpdateForm.lblCentre.Text = Math.Round(I / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & I

                ' Repaints after each entry because the sweep runs on the UI thread and the form
                ' would otherwise not update until the method returns.
                IndexUpdateForm.Refresh()

            Next

            ' Rows(0) is srno 1 under the order by srno. An empty or null voucher reads as 0
            ' through Val, so both voucher and SVOUCHER get the starting value 101. The check
            ' reads the cached row, so it sees any default the loop wrote to voucher.
            If Val(m_slip10Dataset.Tables("slipno_Table").Rows(0).Item("voucher") & String.Empty) < 1 Then
                ' Only srno 1 is updated; the second slipno row keeps its voucher values whatever
                ' they are.
                txn_cmd = "UPDATE slipno SET voucher=101,SVOUCHER=101 where srno=1"
                cmd = New OleDbCommand(txn_cmd, mConnection)
                cmd.ExecuteNonQuery()
            End If

            ' Reached only when every step succeeded; on an exception, the Dispose call in Finally
            ' closes the connection instead.
            mConnection.Close()
        Catch ex As Exception
            ' Any failure stops the remaining entries. Each command runs on its own with no
            ' transaction, so writes already made stay in the database.
            MsgBox(ex.ToString)
        Finally
            ' Dispose also closes an open connection, so the connection is released on both the
            ' normal and the failing path.
            If mConnection IsNot Nothing Then mConnection.Dispose()
        End Try
    End Sub


End Module
