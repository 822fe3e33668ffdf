' Rebuilds a numbering column, such as id, tempid, eno or sno, as a column of type autoDataType in
' a fixed list of tables across two OleDb databases. A single Sub first works on the database
' reached through connectionString, then on the one reached through connectionStringLogin. For
' each table it issues an ALTER TABLE that drops the column, then one that adds it back with
' autoDataType. Every statement sits in its own Try with an empty Catch, so any failure is ignored
' and the next statement still runs.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Runs each drop/add pair strictly in sequence, first for the tables of the main database and
    ''' then for userLog in the login database. It returns normally even if every statement failed,
    ''' because each statement's exception is caught and discarded. Only the Open calls and the
    ''' Structure_DataTypes call sit outside a Try.
    ''' </summary>
    Public Sub AlterTablesFor_AutoId()
        ' The main connection is opened here, outside any Try, so a failed Open propagates to the
        ' caller before any ALTER runs.
        Dim conPosDet As New OleDbConnection
        conPosDet.ConnectionString = connectionString
        conPosDet.Open()
        ' This one command object serves every statement in both databases; each block sets its
        ' Connection and CommandText before executing it.
        Dim cmdPosDet As New OleDb.OleDbCommand
        ' Called once, before any command text is built, so whatever it does is in place before
        ' autoDataType is first concatenated into an add statement.
        Structure_DataTypes()
        ' The drop has to come first so that the following add can create the column fresh.
        ' Dropping discards every value stored in that column. For example, if dis already has id,
        ' the drop removes it and the next block recreates it. If dis has no id, the drop throws,
        ' the Catch swallows it, and the add still runs.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table dis drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The column type comes entirely from autoDataType as it stands at this moment. If this
        ' add fails, the empty Catch leaves the table without the column its drop just removed,
        ' and nothing reports it.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table dis add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table orderdis drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table orderdis add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table myexceptions drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table myexceptions add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' probat is the one table here whose rebuilt column is tempid rather than id, eno or sno.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table probat drop column tempid "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table probat add tempid " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table emailid drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table emailid add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' From sentMails through attech, the rebuilt column is named eno rather than id. Each
        ' table still gets the same drop-then-add pair.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table sentMails drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table sentMails add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table eDates drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table eDates add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table suppItems drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table suppItems add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table favTask drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table favTask add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table cartTask drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table cartTask add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table sentSms drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table sentSms add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table attech drop column eno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table attech add eno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' complains, puc, pucDetail and nSlipno rebuild a column named sno. Because every Try is
        ' separate, a failure on one of these tables does not stop the ones after it.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table complains drop column sno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table complains add sno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table puc drop column sno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table puc add sno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table pucDetail drop column sno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table pucDetail add sno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table nSlipno drop column sno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table nSlipno add sno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The tables from hsnMst through paymodes return to a column named id. The pattern is
        ' unchanged: drop first, then add with autoDataType.
        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table hsnMst drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table hsnMst add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table gstLogin drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table gstLogin add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table reportno drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table reportno add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table submdis drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table submdis add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table paymodes drop column id "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            cmdPosDet.Connection = conPosDet
            cmdPosDet.CommandText = "alter table paymodes add id " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The main connection is closed only after the last main-database pair, paymodes, has run.
        conPosDet.Close()

        ' userLog is altered through its own connection built from connectionStringLogin, and it
        ' is opened outside any Try, like the first connection.
        Dim conPosDetLogin As New OleDbConnection
        conPosDetLogin.ConnectionString = connectionStringLogin
        conPosDetLogin.Open()

        Try
            ' Pointing the shared command at the login connection is required here, because the
            ' command was last bound to conPosDet, which is now closed. Executing on a closed
            ' connection would throw, and the empty Catch would silently skip the statement.
            cmdPosDet.Connection = conPosDetLogin
            cmdPosDet.CommandText = "alter table userLog drop column sno "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' This is the same drop-then-add rebuild for userLog's sno column, so any existing sno
        ' values are discarded by the preceding drop.
        Try
            cmdPosDet.Connection = conPosDetLogin
            cmdPosDet.CommandText = "alter table userLog add sno " & autoDataType & " "
            cmdPosDet.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The login connection is closed after the single userLog pair. Neither close is reached
        ' if an exception escapes outside the Try blocks.
        conPosDetLogin.Close()
    End Sub

End Module
