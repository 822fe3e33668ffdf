' Synchronises the stored permission layout with a built-in list of 218 permission items, and
' rewrites each user's permission strings when an item's layout changes. Before the loop it reads
' the login table and a snapshot of setups. For each item index i it reloads powers, first adding
' any missing user rows, and then compares the item with the setups row at position i. Depending
' on the result it leaves the item alone, updates setups only, or updates setups and writes the
' item's default into every powers row. New items are inserted the same way. A progress form is
' refreshed after each item, and one OleDb connection is opened and closed around every command.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Runs items 1 to 218 in order against the pwd_ arrays, which are read at those indexes. Each
    ''' item is committed as soon as its commands run, because there is no transaction. If an
    ''' exception stops the run, the items before it stay written and the later ones are never
    ''' reached.
    ''' </summary>
    Public Sub update_newPowers_atDataUpdateOnly()
        Dim i As Integer
        Dim ii As Integer

        Dim dr2 As DataRow
        Dim dr1Power As DataRow

        Dim writingText As String = String.Empty

        Dim cmd2 As OleDbCommand
        Dim ds_setups As DataSet
        ' One connection serves every adapter and command in the method. Each step opens it just
        ' before executing and closes it right after, so it is never held across items.
        Dim connection As New OleDb.OleDbConnection

        Try
            ' This call runs before any table is read, so the login and setups snapshots below
            ' reflect whatever state it leaves behind.
            NewUserPoewerModule.powers_Rearange()

            writingText = Space(255)

            Dim oledbCmd As String = String.Empty
            Dim sqlPowers As String = String.Empty
            Dim ds3 As New DataSet
            Dim sqlCMD As String = String.Empty
            ' foundSetup is reset before every item; when it is still False after the comparison
            ' loop, the item is inserted as a new setups row.
            foundSetup = False

            IndexUpdateForm.Show()

            IndexUpdateForm.panelIndex.Visible = True

            Call mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            'nos of Records
            IndexUpdateForm.ProgressBar1.Maximum = 218
            ' The progress maximum and this label use the same constant as the loop bound. If the
            ' item count changes, both must change with the For statement.
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 218
            IndexUpdateForm.Refresh()


            ' The login, setups and powers tables are all reached through this single login
            ' connection string.
            Dim tmpConStr As String = CompanyModule.connectionStringLogin


            connection.ConnectionString = tmpConStr


            Dim dsUsers As DataSet

            ' The login snapshot is only used for its row count. Rows added to login while the
            ' loop runs are not seen by the count check inside the loop.
            sqlCMD = "select * from login"

            Dim da_u As New OleDbDataAdapter(sqlCMD, connection)
            dsUsers = New DataSet

            connection.Open()
            da_u.Fill(dsUsers, "login")

            connection.Close()

            ' Ordering by serial lets the comparison loop treat the row at index i-1 as the
            ' candidate for item i. This setups snapshot is taken once and is never reloaded
            ' inside the loop.
            sqlCMD = "select * from setups order by serial"

            Dim da_setups As New OleDbDataAdapter(sqlCMD, connection)

            ds_setups = New DataSet

            connection.Open()
            da_setups.Fill(ds_setups, "setups")

            connection.Close()

            ' Each pass handles one item: it keeps powers in step with login, decides whether item
            ' i is new, unchanged or changed, and then advances the progress display.
            For i = 1 To 218

                ' powers is reloaded for every item, so this item builds its strings from the
                ' values written by the items before it.
                sqlPowers = "select * from powers"

                Dim da_powers As New OleDbDataAdapter(sqlPowers, connection)

                ds3 = New DataSet

                connection.Open()
                da_powers.Fill(ds3, "power")

                connection.Close()


                ' Only row counts are compared, against the login snapshot taken before the loop.
                ' When powers has fewer rows, the insert adds each login id that has no powers row.
                ' powers is then reloaded so the default writes below reach the new rows.
                If ds3.Tables("power").Rows.Count < dsUsers.Tables("login").Rows.Count Then
                    ' The NOT EXISTS subquery inserts only those login ids with no powers row, so
                    ' running it again cannot duplicate users. The new rows get only userid, so
                    ' their permission columns start empty.
                    Dim cmd2_p As New OleDbCommand

                    cmd2_p.Connection = connection
                    cmd2_p.CommandText = "insert into powers(userid) select id from login where not exists (select 1 from powers where powers.userid = login.id)"
                    connection.Open()
                    cmd2_p.ExecuteNonQuery()
                    connection.Close()


                    sqlPowers = "select * from powers"

                    Dim da2 As New OleDbDataAdapter(sqlPowers, connection)

                    ds3 = New DataSet

                    connection.Open()
                    da2.Fill(ds3, "power")

                    connection.Close()

                End If


                foundSetup = False

                ' Because ds_setups is not reloaded, an empty setups table at the start sends all
                ' 218 items down this branch, even after earlier items have been inserted. This
                ' insert leaves misc1 unset, unlike the insert used for items found missing later.
                If ds_setups.Tables("setups").Rows.Count < 1 Then


                    Dim cmd_insert_in_setups As New OleDbCommand

                    cmd_insert_in_setups.Connection = connection
                    cmd_insert_in_setups.CommandText = "INSERT INTO setups([type] ,mainm ,subm ,serial ,question ,answer, " &
                                  "opt ,fldname ,[position] ,length,[default] ) " &
                                  "values(?,?,?,?,?,?,?,?,?,?,?)"

                    ' OleDb binds parameters by position, not by name, so these AddWithValue calls
                    ' must stay in the same order as the column list and its placeholders.
                    cmd_insert_in_setups.Parameters.AddWithValue("@type", pwd_type(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@subm", pwd_SubM(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@serial", pwd_serial(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@question", pwd_question(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@answer", pwd_answer(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@opt", pwd_Opt(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@position", pwd_position(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@length", pwd_lenght(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@default", pwd_Default(i))


                    connection.Open()
                    cmd_insert_in_setups.ExecuteNonQuery()
                    connection.Close()


                    ' The default for item i is stamped into the same column of every user's
                    ' powers row. The rows come from the reload at the top of this pass, including
                    ' any users just added.
                    For Each dr1Power In ds3.Tables("power").Rows

                        ' A NULL column gives an empty string through ToString. Appending 255
                        ' spaces makes sure the target position exists even when the stored string
                        ' is shorter, because the Mid statement never lengthens a string.
                        writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                        ' Example: the stored value is "YYN", position is "5", length is "1" and
                        ' the default is "Y". The padded string gets "Y" at character 5, giving
                        ' "YYN Y" plus trailing spaces. The Mid statement replaces at most length
                        ' characters, and fewer if the default is shorter. Val of a non-numeric
                        ' position yields 0, which the Mid statement rejects with an exception.
                        Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                        ' The column name is concatenated into the SQL text because a parameter
                        ' cannot stand for a column. The value and the user id are still passed as
                        ' parameters.
                        oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                        cmd2 = New OleDbCommand(oledbCmd, connection)
                        ' Trim removes the padding added above before the value is stored. Trim
                        ' also strips leading spaces from the stored string.
                        cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                        cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                        connection.Open()
                        cmd2.ExecuteNonQuery()


                        connection.Close()
                    Next

                    ' The jump skips the comparison loop and the insert check, going straight to
                    ' the progress update for this item.
                    GoTo next_file
                End If


                ' Every branch inside this loop ends in Exit For, so at most one row, the one at
                ' index i-1, is ever examined. When setups has fewer than i rows the loop body
                ' never runs. foundSetup then stays False, and the item is inserted further down.
                ' For example, with 200 setups rows, items 201 to 218 are inserted.
                For ii = i To ds_setups.Tables("setups").Rows.Count
                    ' Row indexes are zero-based while items start at 1, so item i is matched
                    ' against the i-th row in serial order.
                    dr2 = ds_setups.Tables("setups").Rows(ii - 1)

                    ' Val turns the serial text into a number, so values such as "07" and "7"
                    ' compare as equal. A blank or non-numeric serial gives 0, which never equals
                    ' i.
                    If Val(dr2.Item("serial").ToString) = Val(i) Then

                        ' The nested checks compare question, answer, mainm, subm and opt with
                        ' surrounding spaces trimmed. Each mismatch has its own Else, and each of
                        ' those Else blocks rewrites both the setups row and the powers strings.
                        If Trim(dr2.Item("question").ToString) = Trim(pwd_question(i)) Then
                            If Trim(dr2.Item("answer").ToString) = Trim(pwd_answer(i)) Then
                                If Trim(dr2.Item("mainm").ToString) = Trim(pwd_MainM(i)) Then
                                    If Trim(dr2.Item("subm").ToString) = Trim(pwd_SubM(i)) Then
                                        If Trim(dr2.Item("opt").ToString) = Trim(pwd_Opt(i)) Then

                                            ' When only misc1 differs, this branch rewrites the
                                            ' setups row without touching any permission string.
                                            ' It then leaves the loop, so no other row is
                                            ' examined.
                                            If Trim(dr2.Item("misc1").ToString) = Trim(pwd_PowerFor(i)) Then


                                                ' Every compared field matches, so nothing is
                                                ' written for this item and the insert below is
                                                ' skipped.
                                                foundSetup = True
                                                Exit For

                                            Else
                                                foundSetup = True

                                                Dim cmd_update_in_setups1 As New OleDbCommand

                                                cmd_update_in_setups1.Connection = connection
                                                ' The WHERE clause uses pwd_serial(i), not the
                                                ' serial of the row just examined. Any setups rows
                                                ' carrying that serial are overwritten with all
                                                ' twelve values from the arrays.
                                                cmd_update_in_setups1.CommandText = "Update setups set " &
                                                         "type=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                         "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                         "where serial=?"

                                                cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                                                cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                                                ' This last parameter fills the WHERE placeholder.
                                                ' It must stay after the eleven SET values because
                                                ' OleDb binds by position.
                                                cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                                                connection.Open()
                                                cmd_update_in_setups1.ExecuteNonQuery()
                                                connection.Close()
                                                Exit For

                                            End If

                                        Else
                                            ' Reached when question, answer, mainm and subm match
                                            ' but opt differs. The setups row is rewritten and the
                                            ' item's default is stamped into every user's
                                            ' permission string.
                                            foundSetup = True

                                            Dim cmd_update_in_setups1 As New OleDbCommand

                                            cmd_update_in_setups1.Connection = connection
                                            cmd_update_in_setups1.CommandText = "Update setups set " &
                                                         "type=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                         "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                         "where serial=?"

                                            cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                                            cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                                            connection.Open()
                                            cmd_update_in_setups1.ExecuteNonQuery()
                                            connection.Close()

                                            ' The positions in this item's layout may have
                                            ' changed, so each user's stored string gets the
                                            ' default value at the new position and length.
                                            For Each dr1Power In ds3.Tables("power").Rows

                                                writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                                                Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                                                oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                                                cmd2 = New OleDbCommand(oledbCmd, connection)
                                                cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                                                cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                                                connection.Open()
                                                cmd2.ExecuteNonQuery()


                                                connection.Close()
                                            Next
                                            Exit For

                                        End If
                                    Else
                                        ' Reached when subm is the first field found to differ.
                                        ' The handling is the same as for an opt mismatch: setups
                                        ' is updated and then every powers row is rewritten.
                                        foundSetup = True

                                        Dim cmd_update_in_setups1 As New OleDbCommand

                                        cmd_update_in_setups1.Connection = connection
                                        cmd_update_in_setups1.CommandText = "Update setups set " &
                                                         "type=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                         "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                         "where serial=?"

                                        cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                                        cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                                        connection.Open()
                                        cmd_update_in_setups1.ExecuteNonQuery()
                                        connection.Close()

                                        For Each dr1Power In ds3.Tables("power").Rows

                                            writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                                            Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                                            oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                                            cmd2 = New OleDbCommand(oledbCmd, connection)
                                            cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                                            cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                                            connection.Open()
                                            cmd2.ExecuteNonQuery()


                                            connection.Close()
                                        Next
                                        Exit For

                                    End If
                                Else
                                    ' Reached when mainm differs while question and answer match.
                                    ' setups is updated and then the default is written for every
                                    ' user.
                                    foundSetup = True

                                    Dim cmd_update_in_setups1 As New OleDbCommand

                                    cmd_update_in_setups1.Connection = connection
                                    cmd_update_in_setups1.CommandText = "Update setups set " &
                                                     "type=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                     "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                     "where serial=?"

                                    cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                                    cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                                    connection.Open()
                                    cmd_update_in_setups1.ExecuteNonQuery()
                                    connection.Close()

                                    For Each dr1Power In ds3.Tables("power").Rows

                                        writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                                        Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                                        oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                                        cmd2 = New OleDbCommand(oledbCmd, connection)
                                        cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                                        cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                                        connection.Open()
                                        cmd2.ExecuteNonQuery()


                                        connection.Close()
                                    Next
                                    Exit For

                                End If
                            Else
                                ' Reached when the answer text differs. The item's setups row and
                                ' every user's permission string are both rewritten.
                                foundSetup = True

                                Dim cmd_update_in_setups1 As New OleDbCommand

                                cmd_update_in_setups1.Connection = connection
                                cmd_update_in_setups1.CommandText = "Update setups set " &
                                                 "type=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                 "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                 "where serial=?"

                                cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                                cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                                connection.Open()
                                cmd_update_in_setups1.ExecuteNonQuery()
                                connection.Close()

                                For Each dr1Power In ds3.Tables("power").Rows

                                    writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                                    Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                                    oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                                    cmd2 = New OleDbCommand(oledbCmd, connection)
                                    cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                                    cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                                    connection.Open()
                                    cmd2.ExecuteNonQuery()


                                    connection.Close()
                                Next
                                Exit For
                            End If
                        Else
                            ' Reached when the question text differs from the stored row. The same
                            ' update of setups and powers follows.
                            foundSetup = True

                            Dim cmd_update_in_setups1 As New OleDbCommand

                            cmd_update_in_setups1.Connection = connection
                            cmd_update_in_setups1.CommandText = "Update setups set " &
                                                 "[type]=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                 "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                 "where serial=?"

                            cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                            cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                            connection.Open()
                            cmd_update_in_setups1.ExecuteNonQuery()
                            connection.Close()

                            For Each dr1Power In ds3.Tables("power").Rows

                                writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                                Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                                oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                                cmd2 = New OleDbCommand(oledbCmd, connection)
                                cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                                cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                                connection.Open()
                                cmd2.ExecuteNonQuery()


                                connection.Close()
                            Next
                            Exit For
                        End If

                    Else
                        ' Reached when the row at index i-1 carries a different serial than i.
                        ' foundSetup is still set, so no insert happens for this item, and the
                        ' update targets rows whose serial equals pwd_serial(i).
                        foundSetup = True

                        Dim cmd_update_in_setups1 As New OleDbCommand

                        cmd_update_in_setups1.Connection = connection
                        cmd_update_in_setups1.CommandText = "Update setups set " &
                                                 "[type]=?, mainm=?, subm=?, serial=?, question=?, answer=?, " &
                                                 "opt=?, fldname=? ,[position]=?, length=?, [default]=?,misc1=? " &
                                                 "where serial=?"

                        cmd_update_in_setups1.Parameters.AddWithValue("@type", pwd_type(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@subm", pwd_SubM(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@serial", pwd_serial(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@question", pwd_question(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@answer", pwd_answer(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@opt", pwd_Opt(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@position", pwd_position(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@length", pwd_lenght(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@default", pwd_Default(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))
                        cmd_update_in_setups1.Parameters.AddWithValue("@serialWhere", pwd_serial(i))

                        connection.Open()
                        cmd_update_in_setups1.ExecuteNonQuery()
                        connection.Close()

                        For Each dr1Power In ds3.Tables("power").Rows

                            writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                            Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                            oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                            cmd2 = New OleDbCommand(oledbCmd, connection)
                            cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                            cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                            connection.Open()
                            cmd2.ExecuteNonQuery()


                            connection.Close()
                        Next
                        Exit For
                    End If

                Next

                ' This point is reached with foundSetup still False only when setups has fewer
                ' than i rows, because every path through the comparison loop sets foundSetup.
                If foundSetup = False Then

                    sqlPowers = "select * from powers"

                    Dim da2 As New OleDbDataAdapter(sqlPowers, connection)

                    ds3 = New DataSet

                    ' The connection is closed here, and the data adapter opens it for the fill
                    ' and closes it again itself.
                    da2.Fill(ds3, "power")

                    Dim cmd_insert_in_setups As New OleDbCommand

                    cmd_insert_in_setups.Connection = connection
                    ' Unlike the empty-table insert, this one also stores misc1, so a later run
                    ' can compare it against pwd_PowerFor.
                    cmd_insert_in_setups.CommandText = "INSERT INTO setups([type] ,mainm ,subm ,serial ,question ,answer , " &
                                  "opt ,fldname ,[position] ,length,[default],misc1 ) " &
                                  "values(? ,? ,? ,? ,? ,? ,? ,? ,? ,?,?,?)"

                    cmd_insert_in_setups.Parameters.AddWithValue("@type", pwd_type(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@mainm", pwd_MainM(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@subm", pwd_SubM(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@serial", pwd_serial(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@question", pwd_question(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@answer", pwd_answer(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@opt", pwd_Opt(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@fldname", pwd_fldname(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@position", pwd_position(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@length", pwd_lenght(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@default", pwd_Default(i))
                    cmd_insert_in_setups.Parameters.AddWithValue("@misc1", pwd_PowerFor(i))

                    connection.Open()
                    cmd_insert_in_setups.ExecuteNonQuery()
                    connection.Close()


                    ' A newly inserted item is given its default value in every existing user's
                    ' permission column.
                    For Each dr1Power In ds3.Tables("power").Rows

                        writingText = dr1Power.Item(pwd_fldname(i)).ToString & Space(255)
                        Mid(writingText, CInt(Val(CStr(pwd_position(i)))), CInt(Val(CStr(pwd_lenght(i))))) = Trim(pwd_Default(i))

                        oledbCmd = "UPDATE powers SET " & Trim(pwd_fldname(i)) & "=? where userid=?"
                        cmd2 = New OleDbCommand(oledbCmd, connection)
                        cmd2.Parameters.AddWithValue("@a", Trim(writingText))
                        cmd2.Parameters.AddWithValue("@b", dr1Power("userid"))
                        connection.Open()
                        cmd2.ExecuteNonQuery()


                        connection.Close()
                    Next


                End If
' Both the empty-setups branch and the normal path arrive here, so progress advances exactly once
' per item.
next_file:

                ' The value never exceeds the maximum because i stops at 218.
                IndexUpdateForm.ProgressBar1.Value = i
                ' The percentage is i divided by 218, times 100, rounded. For example, item 109
                ' shows 50 % and item 1 shows 0 %.
                IndexUpdateForm.lblCentre.Text = Math.Round(((i) / (IndexUpdateForm.ProgressBar1.Maximum)) * 100, 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()

            Next
            ' The connection is already closed after each command; this call only covers the
            ' normal end of the loop.
            connection.Close()

        Catch ex As Exception
            ' The message box shows the full exception text, and the method then returns without
            ' processing the remaining items.
            MsgBox(ex.ToString)
        Finally
            ' Dispose also releases a connection left open when an exception fired between an Open
            ' and its matching Close.
            connection.Dispose()
        End Try

    End Sub

End Module
