' Backs up and restores the application's databases. SQL Server company and login databases go
' through BACKUP and RESTORE DATABASE, while Access company data is copied table by table into a
' password-protected .mdb saved as a .wvs file. The SQL Server routines build their connection
' strings from ServerPath, ServerDataBase, ServerUserId and ServerUserPass, and name a company
' database ServerDataBase & "_hms_" & comid. Backup_YearWise fills a temporary .mdb made from
' blk.dll with the company row and every table, showing progress on IndexUpdateForm, then stamps
' the year range and a password and copies it to the target. Restore_YearWise swaps that password
' back before placing the file.
Imports System.Data.SqlClient
Imports System.IO

Module SqlServerBackupModule
    Sub BackupSqlDatabase(ByVal filename As String, ByVal path As String, ByVal comid As String)
        ' filename must be a bare name because path is prefixed here. BACKUP TO DISK is written by
        ' the SQL Server process, so the full path is resolved on the server's machine.
        filename = path + "\" + filename
        Dim sqlConn As New SqlConnection
        sqlConn.ConnectionString = "Data Source=" + ServerPath + ";Initial Catalog=" & ServerDataBase & "_hms_" & comid & ";uid=" + ServerUserId + ";password=" + ServerUserPass + ""
        sqlConn.Open()
        Try
        If Directory.Exists(path) = False Then
            Directory.CreateDirectory(path)
        End If
        Dim cmd As New SqlCommand
        ' Only the target file is passed as a parameter; the database name is built from
        ' ServerDataBase and comid. A CommandTimeout of 2000 seconds gives long backups time to
        ' finish.
        cmd.CommandText = "BACKUP DATABASE " & ServerDataBase & "_hms_" & comid & " TO DISK=@filename"
        cmd.Parameters.AddWithValue("@filename", filename)
        cmd.CommandTimeout = 2000
        cmd.Connection = sqlConn
        cmd.ExecuteNonQuery()
        Finally
            sqlConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as BackupSqlDatabase, but for the shared login database, whose name does not
    ''' include comid. This routine does not create the target folder.
    ''' </summary>
    Sub BackupSqlDatabase_Hmslogin(ByVal filename As String, ByVal path As String, ByVal comid As String)
        filename = path + "\" + filename
        Dim sqlConn As New SqlConnection
        sqlConn.ConnectionString = "Data Source=" + ServerPath + ";Initial Catalog=" & ServerDataBase & "_hmslogin;uid=" + ServerUserId + ";password=" + ServerUserPass + ""
        sqlConn.Open()
        Try
        Dim cmd As New SqlCommand
        cmd.CommandText = "BACKUP DATABASE " & ServerDataBase & "_hmslogin TO DISK=@filename"
        cmd.Parameters.AddWithValue("@filename", filename)
        cmd.CommandTimeout = 2000
        cmd.Connection = sqlConn
        cmd.ExecuteNonQuery()
        Finally
            sqlConn.Close()
        End Try
    End Sub
    Public Sub Backup_YearWise(ByVal path As String, ByVal flName As String, ByVal compCode As String, ByVal myYearFrom As Date, ByVal myYearTo As Date)
        Dim rnd As New Random
        ' rnd.Next returns a non-negative integer, so the temporary file is named like
        ' Temp\123456.mdb inside the application folder.
        Dim tempFileName As String = My.Application.Info.DirectoryPath & "\Temp\" & rnd.Next & ".mdb"
        Dim filePlace As String = path & "\" & flName & ".wvs"
        Dim myData As String = String.Empty
        Dim myconn1 As New OleDb.OleDbConnection
        Dim myConn22 As New OleDb.OleDbConnection

        Try
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The copy of blk.dll is later opened by the Jet provider, so it serves as the
            ' starting Access database that the tables are written into.
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", tempFileName)
            Try
                ' An existing backup with the same name is removed first; a failure to delete it
                ' is ignored.
                If System.IO.File.Exists(filePlace) = True Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(filePlace, True)
                End If
            Catch ex As Exception

            End Try
            Dim myConn As New OleDb.OleDbConnection
            myConn.ConnectionString = connectionStringLogin
            myConn.Open()
            Dim cmdId As New OleDb.OleDbCommand
            cmdId.Connection = myConn
            ' A five-character compid matches company ids that start with its first two
            ' characters. Any other length matches three-character ids that share its first
            ' character. For example, "AB123" matches ids beginning "AB".
            If compid.Length = 5 Then
                If DataFrom = "server" Then
                    cmdId.CommandText = "select * from company in [" & tempFileName & "] where type='ZZZZZ' and substring(id,1,2)=?"
                Else
                    ' Jet's SELECT ... INTO ... IN creates table tempcomp inside the temporary
                    ' file and copies the matching company row into it; mid is Jet's substring
                    ' function.
                    cmdId.CommandText = "SELECT * into tempcomp in '" & tempFileName & "' FROM company where type='ZZZZZ' and mid(id,1,2)=? "

                End If
                cmdId.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
            Else
                If DataFrom = "server" Then
                    cmdId.CommandText = "select * from company in [" & tempFileName & "] where type='ZZZZZ' and substring(id,1,1)=? AND LEN(ID)=3 "
                Else
                    cmdId.CommandText = "SELECT * into tempcomp in '" & tempFileName & "' FROM company where type='ZZZZZ' and mid(id,1,1)=? AND LEN(ID)=3 "

                End If
                cmdId.Parameters.AddWithValue("@id", Mid(compid, 1, 1))
            End If
            Try
                ' A failure here is swallowed, and the backup carries on.
                cmdId.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            myConn.Close()

            Compdata()


            ' The wait forms are closed and IndexUpdateForm is shown over ShadowForm1 in "backup"
            ' mode, to report progress table by table.
            pleasewaitform.Close()
            WaitShadow.Close()
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "backup"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("courier New", 10, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File"
            mainform.Refresh()

            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File" & vbNewLine & "File Name : " + EncryptDecrypt.EncryptData("") & vbNewLine & "Data Year : " & DateAndTime.Year(myYearFrom) & " To " & DateAndTime.Year(myYearTo)

            myconn1.ConnectionString = connectionString
            myconn1.Open()
            Dim dtSchema As New DataTable
            ' GetSchema("Tables") lists every table-like object in the company database, including
            ' views and system tables. The progress maximum counts all of them, but only rows
            ' whose type is TABLE are copied.
            dtSchema = myconn1.GetSchema("Tables")
            IndexUpdateForm.ProgressBar1.Maximum = dtSchema.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & dtSchema.Rows.Count
            IndexUpdateForm.Refresh()
            Dim cnt As Integer = 1
            For Each row As DataRow In dtSchema.Rows
                IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File" & vbNewLine & "File Name : " + EncryptDecrypt.EncryptData(row("table_name")) & vbNewLine & "Data Year : " & DateAndTime.Year(myYearFrom) & " To " & DateAndTime.Year(myYearTo)
                If row("table_type") = "TABLE" Then

                    Dim myCommand As New OleDb.OleDbCommand
                    myCommand.Connection = myconn1
                    ' Each user table is copied whole, under the same name, into the temporary
                    ' file. myYearFrom and myYearTo do not filter rows; they are only displayed
                    ' and written into tempcomp.
                    myCommand.CommandText = "SELECT * into " & row("table_name") & " in '" & tempFileName & "' FROM " & row("table_name") & " "
                    myCommand.ExecuteNonQuery()
                End If

                IndexUpdateForm.ProgressBar1.Value = cnt
                ' The percentage is cnt divided by the schema row count, rounded to a whole
                ' number. For example, 3 of 12 gives 25 %.
                IndexUpdateForm.lblCentre.Text = Math.Round(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & cnt
                IndexUpdateForm.Refresh()
                cnt = cnt + 1
            Next
            myconn1.Close()
            ' Opened in Share Exclusive mode because Jet only changes a database password on an
            ' exclusive connection.
            myConn22.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & tempFileName & ";Persist Security Info=False;Mode=Share Exclusive;"
            myConn22.Open()
            Dim myCmd99 As New OleDb.OleDbCommand
            myCmd99.Connection = myConn22
            ' OleDb parameters bind by position, so the repeated @a name does not matter. With no
            ' WHERE clause, every tempcomp row gets the year range as dd-MM-yyyy text and the full
            ' compid.
            myCmd99.CommandText = "update tempcomp set compfrom=?,compto=?,id=?"
            myCmd99.Parameters.AddWithValue("@a", Format(myYearFrom, "dd-MM-yyyy"))
            myCmd99.Parameters.AddWithValue("@a", Format(myYearTo, "dd-MM-yyyy"))
            myCmd99.Parameters.AddWithValue("@c", compid)

            myCmd99.ExecuteNonQuery()

            myCmd99 = New OleDb.OleDbCommand
            myCmd99.Connection = myConn22
            ' Jet's syntax takes the new password first and the old one second. Restore_YearWise
            ' opens the file with this same password.
            myCmd99.CommandText = "alter database password [BACKUP_PASSWORD_PLACEHOLDER][]"
            myCmd99.ExecuteNonQuery()
            myConn22.Dispose()
            myConn22.Close()
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The finished temporary file becomes path\flName.wvs. If deleting the temporary copy
            ' afterwards fails, only the progress forms are closed.
            FileSystemObject.copyfile(tempFileName, filePlace)
            Try
                If System.IO.File.Exists(tempFileName) = True Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(tempFileName, True)
                End If
            Catch ex As Exception
                IndexUpdateForm.Close()
                ShadowForm1.Close()
            End Try

        Catch ex As Exception
            ' Any failure in the backup is reported through ErrorInfoForm, shown modally.
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Backup Creation"
            ErrorInfoForm.lblDetail.Text = "Backup"
            ErrorInfoForm.ShowDialog()
        Finally
            ' Runs after success or failure. It closes both connections and every progress form;
            ' closing an OleDbConnection that is already closed is allowed.
            myconn1.Close()
            myConn22.Close()
            pleasewaitform.Close()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Puts a year's backup file (Backup_YearWise's .wvs) back as the year's database: a copy of it,
    ''' its password changed from the backup's to the company's, becomes hms-&lt;compCode&gt;.MDB in the
    ''' folder where Compdata opens the year (the company's data folder, compdataPath, or DATA).
    ''' Returns False when it failed, after showing the error.
    ''' </summary>
    Public Function Restore_YearWise(ByVal filePlace As String, ByVal compCode As String) As Boolean
        Dim folder As String = My.Application.Info.DirectoryPath & "\data"
        ' compdataPath counts as absolute when it contains ":\". For example, "D:\yr2" is used as
        ' it is, while "yr2" becomes the application folder & "\yr2".
        If compdataPath.Length > 0 Then folder = If(InStr(compdataPath, ":\") > 0, compdataPath, My.Application.Info.DirectoryPath & "\" & compdataPath)
        Dim tempFileName As String = My.Application.Info.DirectoryPath & "\Temp\" & New Random().Next & ".mdb"
        Try
            ' Work is done on a copy, so the .wvs file keeps the backup password.
            File.Copy(filePlace, tempFileName)
            Using myConn As New OleDb.OleDbConnection("provider=microsoft.jet.OLEDB.4.0;data source=" & tempFileName & ";Jet OLEDB:Database Password=BACKUP_PASSWORD_PLACEHOLDER;Mode=Share Exclusive;")
                myConn.Open()
                ' The new password comes first and the current one second. The exclusive mode in
                ' the connection string is what allows the change.
                Dim myCmd As New OleDb.OleDbCommand("alter database password [" & dbPass & "][BACKUP_PASSWORD_PLACEHOLDER]", myConn)
                myCmd.ExecuteNonQuery()
            End Using
            ' CreateDirectory does nothing when the folder already exists, and the copy overwrites
            ' any existing database file for that company.
            Directory.CreateDirectory(folder)
            File.Copy(tempFileName, folder & "\hms-" & compCode & ".MDB", True)
            ' If an error occurs before this line, the temporary copy is left in Temp.
            File.Delete(tempFileName)
            Return True
        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Backup Restore"
            ErrorInfoForm.lblDetail.Text = "Restore"
            ErrorInfoForm.ShowDialog()
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Restores the company database from the file at path; filename is not used. The connection
    ''' targets master so that it is not itself using the database being restored.
    ''' </summary>
    Sub RestoreSqlDatabase(ByVal filename As String, ByVal path As String, ByVal comid As String)
        Dim sqlConn As New SqlConnection
        sqlConn.ConnectionString = "Data Source=" + ServerPath + ";Initial Catalog=Master;uid=" + ServerUserId + ";password=" + ServerUserPass + ""
        sqlConn.Open()
        Try
        Dim myCMD As String = "USE master"

        Dim cmd As New SqlCommand(myCMD, sqlConn)
        cmd.ExecuteNonQuery()


        ' Single-user mode with immediate rollback disconnects other sessions, so that RESTORE can
        ' get exclusive use of the database.
        myCMD = "ALTER DATABASE [" & ServerDataBase & "_hms_" & comid & "] SET Single_User WITH Rollback Immediate"
        cmd = New SqlCommand(myCMD, sqlConn)
        cmd.ExecuteNonQuery()

        ' FILE = 1 restores the first backup set in the file, and STATS = 10 reports progress
        ' every ten percent.
        myCMD = "RESTORE DATABASE [" & ServerDataBase & "_hms_" & comid & "] FROM DISK = @path WITH  FILE = 1,  NOUNLOAD,  STATS = 10"
        cmd = New SqlCommand(myCMD, sqlConn)
        cmd.Parameters.AddWithValue("@path", path)
        Try
            cmd.ExecuteNonQuery()
        Finally
            myCMD = "ALTER DATABASE [" & ServerDataBase & "_hms_" & comid & "] SET Multi_User"
            cmd = New SqlCommand(myCMD, sqlConn)
            cmd.ExecuteNonQuery()
        End Try

        Finally
            sqlConn.Close()
        End Try

    End Sub

End Module
