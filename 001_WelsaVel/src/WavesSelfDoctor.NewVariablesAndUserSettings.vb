' Keeps two tables in an OleDb database in step with values the program holds, and shows progress
' on IndexUpdateForm. update_newVariables_UpdationOnly first calls Variables_Rearange. It then
' walks positions 1 to 510 and compares each stored mfield row, in srno order, with the Variable_
' arrays at the same position. It rewrites the first row that differs, appends a row when the
' table runs short, and reloads the table after every write. update_UserSettings reads every uSet
' row once and fills in mf1 for each uid: it writes an "I" where mf1 is null and a "G" as the
' fourth character where mf1 has none.
Imports System.Data.OleDb
Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Row m-1 of the zero-based DataTable is paired with index m of the Variable_ arrays. The
    ''' pairing holds only while the table, ordered by srno, lines up with the arrays, so every
    ''' insert or update below is followed by a fresh reload.
    ''' </summary>
    Sub update_newVariables_UpdationOnly()
        ' This one connection is opened and closed around each command or fill, so it is closed
        ' between steps and the Catch can close it without tracking state.
        Dim connectionn1 As New OleDbConnection

        Try
            ' Runs before anything is read, so the arrays compared below are in whatever state
            ' this call leaves them.
            Call Variables_Rearange()
            Dim sp20 As String = Space(100)

            Dim str1 As String = String.Empty
            Dim str As String = String.Empty

            Dim cmd As OleDbCommand

            ' Set to False at the start of each pass. It turns True as soon as the inner loop body
            ' runs, so it stays False only when position i lies past the last stored row.
            Dim sameRecord As Boolean = False

            connectionn1.ConnectionString = connectionString
            ' The inner loop indexes rows by position, so this srno ordering is what ties row m-1
            ' to array index m.
            str1 = "select * from mfield order by srno"
            cmd = New OleDbCommand(str1, connectionn1)
            Dim da As New OleDbDataAdapter(cmd)
            Dim dtVariables As New DataTable
            connectionn1.Open()
            da.Fill(dtVariables)
            connectionn1.Close()

            ' The Refresh calls force a repaint of both forms, because the loop below runs to the
            ' end without handing control back for normal painting.
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()


            ' Fixed at 510 to match the loop bound, so ProgressBar1.Value = i never goes above
            ' Maximum.
            IndexUpdateForm.ProgressBar1.Maximum = 510
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & 510
            IndexUpdateForm.Refresh()

            ' Each pass makes at most one update from the inner loop, or one insert when the table
            ' is too short.
            For i As Integer = 1 To 510
                sameRecord = False
                ' An empty table is seeded with position i's values so the inner loop has a row to
                ' compare. After that the table is never empty, and any missing rows are added by
                ' the sameRecord check instead.
                If dtVariables.Rows.Count = 0 Then
                    ' OleDb binds ? markers by position, not by parameter name, so the
                    ' AddWithValue calls must stay in the same order as the column list.
                    str = "INSERT INTO mfield(srno,fieldname,[type],[chr],detail,[decimal],length,[date]) VALUES(?,?,?,?,?,?,?,?)"

                    cmd = New OleDbCommand
                    cmd.Connection = connectionn1
                    cmd.CommandText = str
                    cmd.Parameters.AddWithValue("@srno", Variable_Srno(i))
                    cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(i))
                    cmd.Parameters.AddWithValue("@type", Variable_Type(i))
                    cmd.Parameters.AddWithValue("@chr", Variable_style(i))
                    cmd.Parameters.AddWithValue("@detail", Variable_question(i))
                    cmd.Parameters.AddWithValue("@decimal", Variable_position(i))
                    cmd.Parameters.AddWithValue("@length", Variable_lenght(i))
                    ' Convert.ToDateTime throws if Variable_Default(i) cannot be read as a date.
                    ' That sends control to the Catch and ends the whole pass.
                    cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(i)))
                    connectionn1.Open()
                    cmd.ExecuteNonQuery()
                    connectionn1.Close()
                    str1 = "select * from mfield order by srno"
                    cmd = New OleDbCommand(str1, connectionn1)
                    Dim da1 As New OleDbDataAdapter(cmd)
                    dtVariables = New DataTable
                    connectionn1.Open()
                    da1.Fill(dtVariables)
                    connectionn1.Close()
                End If
                ' Scans stored rows from position i to the end, rewrites the first row whose
                ' values differ from the arrays, and stops. If every row matches, nothing is
                ' written. When i is greater than the row count, for example i = 501 with 500
                ' rows, the body never runs.
                For m As Integer = i To dtVariables.Rows.Count
                    sameRecord = True
                    Dim dtRow As DataRow = dtVariables.Rows(m - 1)
                    ' Six columns are compared in turn, but the date column is not, so a
                    ' difference only in date never triggers a write. Whichever column differs
                    ' first, the branch writes the same full row from index m.
                    If dtRow("srno") <> Variable_Srno(m) Then

                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        ' The WHERE clause uses the stored srno and fieldName, so the row is found
                        ' even when the new values change its srno or fieldname.
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        ' These two fill the WHERE markers, so they must stay after the eight SET
                        ' values.
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        ' Reloaded because a changed srno can move the row within the srno order,
                        ' which shifts which row sits at each position.
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        ' Only one row is rewritten per outer pass. Rows after it are checked
                        ' again on later passes, since the next pass starts at i+1 and m is at
                        ' least i.
                        Exit For

                    ElseIf dtRow("fieldname") <> Variable_fldname(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    ElseIf dtRow("type") <> Variable_Type(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    ElseIf dtRow("chr") <> Variable_style(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    ElseIf dtRow("detail") <> Variable_question(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    ElseIf dtRow("decimal") <> Variable_position(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    ElseIf dtRow("length") <> Variable_lenght(m) Then
                        cmd = New OleDbCommand
                        cmd.Connection = connectionn1
                        cmd.CommandText = "update mfield set srno=?,fieldname=?,[type]=?,[chr]=?,detail=?,[decimal]=?,length=?,[date]=? where srno=? AND fieldName=? "
                        cmd.Parameters.AddWithValue("@srno", Variable_Srno(m))
                        cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(m))
                        cmd.Parameters.AddWithValue("@type", Variable_Type(m))
                        cmd.Parameters.AddWithValue("@chr", Variable_style(m))
                        cmd.Parameters.AddWithValue("@detail", Variable_question(m))
                        cmd.Parameters.AddWithValue("@decimal", Variable_position(m))
                        cmd.Parameters.AddWithValue("@length", Variable_lenght(m))
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(m)))
                        cmd.Parameters.AddWithValue("@oldSrno", dtRow("srno"))
                        cmd.Parameters.AddWithValue("@oldFieldName", dtRow("fieldName"))
                        connectionn1.Open()
                        cmd.ExecuteNonQuery()
                        connectionn1.Close()
                        str1 = "select * from mfield order by srno"
                        cmd = New OleDbCommand(str1, connectionn1)
                        Dim da1 As New OleDbDataAdapter(cmd)
                        dtVariables = New DataTable
                        connectionn1.Open()
                        da1.Fill(dtVariables)
                        connectionn1.Close()
                        Exit For
                    End If
                Next
                ' Every earlier pass leaves at least i-1 rows and rows are never deleted. So when
                ' the scan did not run, the table holds exactly i-1 rows, and this insert brings
                ' the count to i.
                If sameRecord = False Then
                    str = "INSERT INTO mfield(srno,fieldname,[type],[chr],detail,[decimal],length,[date]) VALUES(?,?,?,?,?,?,?,?)"

                    cmd = New OleDbCommand
                    cmd.Connection = connectionn1
                    cmd.CommandText = str
                    ' Values come from index i, the position the table was short of, not from m.
                    cmd.Parameters.AddWithValue("@srno", Variable_Srno(i))
                    cmd.Parameters.AddWithValue("@fieldname", Variable_fldname(i))
                    cmd.Parameters.AddWithValue("@type", Variable_Type(i))
                    cmd.Parameters.AddWithValue("@chr", Variable_style(i))
                    cmd.Parameters.AddWithValue("@detail", Variable_question(i))
                    cmd.Parameters.AddWithValue("@decimal", Variable_position(i))
                    cmd.Parameters.AddWithValue("@length", Variable_lenght(i))
                    cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(Variable_Default(i)))
                    connectionn1.Open()
                    cmd.ExecuteNonQuery()
                    connectionn1.Close()
                    str1 = "select * from mfield order by srno"
                    cmd = New OleDbCommand(str1, connectionn1)
                    Dim da1 As New OleDbDataAdapter(cmd)
                    dtVariables = New DataTable
                    connectionn1.Open()
                    da1.Fill(dtVariables)
                    connectionn1.Close()

                End If
                ' For example, i = 255 gives 255 / 510 * 100 = 50, shown as "50 %". i = 1 gives
                ' about 0.2, which rounds to "0 %".
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round(((i / IndexUpdateForm.ProgressBar1.Maximum) * 100), 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                IndexUpdateForm.Refresh()

            Next


            ' The connection was already closed after the last command; closing a closed
            ' OleDbConnection does not throw.
            connectionn1.Close()

        Catch ex As Exception
            ' Any error, such as a failed date conversion or a database error, lands here. The
            ' connection is closed and the error is discarded. Writes already made stay in place,
            ' and the progress form keeps its last values.
            connectionn1.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Backfills uSet.mf1 row by row, keyed on uid, with two separate update passes over the same
    ''' snapshot.
    ''' </summary>
    Sub update_UserSettings()

        ' The panel is reset to 0 % here, and nothing in this method moves it further.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()


        Dim connection1 As New OleDbConnection
        connection1.ConnectionString = connectionString
        Dim str As String = String.Empty
        Dim cmd As OleDbCommand
        ' The connection is opened, and the table filled, outside the Try. If either fails, the
        ' error goes to the caller and the Close at the end is skipped.
        connection1.Open()
        str = "select * from uSet "
        cmd = New OleDbCommand(str, connection1)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet


        ' All rows are read once before either loop. The second loop starts from the mf1 values
        ' loaded here, taking a null mf1 as the "I" the first loop wrote.
        da.Fill(ds, "set")
        Dim Accvou As String = String.Empty

        ' Each row's update is sent as its own command on the open connection, with no transaction
        ' around them.
        Try
            For Each dRow As DataRow In ds.Tables("set").Rows
                ' The five padding spaces guarantee a first character for the Mid statement to
                ' overwrite. Mid throws if the start position is past the end of the string.
                Accvou = dRow("mf1") & Space(5)
                Mid(Accvou, 1, 1) = "I"
                ' In the database, mid of a null mf1 is null, so this matches only rows whose mf1
                ' is null. For any other row the update changes nothing and the value built above
                ' is dropped.
                str = "UPDATE uSet SET mf1=? where isnull(mid(mf1,1,1))=TRUE and uid=?"
                cmd = New OleDbCommand(str, connection1)
                ' Trim strips the padding added above before the value is stored.
                cmd.Parameters.AddWithValue("@mf1", Trim(Accvou))
                cmd.Parameters.AddWithValue("@uid", dRow("uid"))
                cmd.ExecuteNonQuery()

            Next
            For Each dRow As DataRow In ds.Tables("set").Rows
                ' The 250 spaces make position 4 exist for the Mid statement even when mf1 is
                ' shorter than four characters.
                Accvou = IIf(IsDBNull(dRow("mf1")), "I", dRow("mf1")) & Space(250)
                Mid(Accvou, 4, 1) = "G"
                ' Matches rows whose mf1 is null, where mid gives null, or has fewer than four
                ' characters, where mid gives an empty string. Rows that already have a fourth
                ' character are left alone.
                str = "UPDATE uSet SET mf1=? where (isnull(mid(mf1,4,1))=TRUE OR mid(mf1,4,1)='')  and uid=?"
                cmd = New OleDbCommand(str, connection1)
                ' For example, "I" plus padding with "G" at position 4 becomes "I  G" after RTrim.
                ' The two inner spaces are kept and hold positions 2 and 3; only the trailing
                ' padding is removed.
                cmd.Parameters.AddWithValue("@mf1", RTrim(Accvou))
                cmd.Parameters.AddWithValue("@uid", dRow("uid"))
                cmd.ExecuteNonQuery()
            Next


        Catch ex As Exception

        End Try

        ' The empty Catch discards errors from either loop, so updates already run remain and this
        ' Close is still reached.
        connection1.Close()


    End Sub

End Module
