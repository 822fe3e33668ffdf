' Housekeeping routines run against the database at connectionString. Structure_Verification
' drives them in a fixed order: it sets SQL type strings for the current back end, runs the
' structure and data repair steps, reloads Setting, drops the numbered temp tables, and rebuilds
' the empty slhssktt table. Delete_DuplicateBatch removes repeated probat batch rows, and
' Update_FolderCheck makes sure the PHOTO and DOCUMENT folders exist beside the executable.
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module WavesSelfDoctor


    ''' <summary>
    ''' Shows the progress panel at 0 % before dropping tables named tempdis0 to tempdis999 and
    ''' tempvoucher0 to tempvoucher999. The progress bar is not advanced in this routine.
    ''' </summary>
    Sub Delete_TempFiles()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim CN As New OleDbConnection
        Dim CMD As OleDbCommand
        CN.ConnectionString = connectionString
        CN.Open()
        Dim delSql As String = String.Empty
        Dim tableString As String = String.Empty
        ' Each loop sits inside its own Try, so the first drop that fails ends that loop. For
        ' example, if tempdis3 does not exist, tempdis4 and later are not attempted. The
        ' tempvoucher loop still runs.
        Try
            For i As Integer = 0 To 999
                tableString = "tempdis" & i
                delSql = "drop table " & tableString
                CMD = New OleDbCommand(delSql, CN)
                CMD.ExecuteNonQuery()
            Next
        Catch ex As Exception

        End Try
        Try
            For i As Integer = 0 To 999
                tableString = "tempvoucher" & i
                delSql = "drop table " & tableString
                CMD = New OleDbCommand(delSql, CN)
                CMD.ExecuteNonQuery()
            Next
        Catch ex As Exception

        End Try
        CN.Close()
    End Sub

    Sub Delete_DuplicateBatch()
        Dim CN As New OleDbConnection
        Try
            Dim CMD As OleDbCommand
            CN.ConnectionString = connectionString
            CN.Open()
            CMD = New OleDbCommand
            CMD.Connection = CN
            ' Selects each probat row whose CODE and BATCHNO pair occurs more than once, and also
            ' MRP when SizeStockMRPwise is "Y". Rows are sorted so that duplicates are adjacent
            ' and the lowest tempId comes first in each group.
            CMD.CommandText = "SELECT probat.[CODE], probat.[BATCHNO], probat.[tempId]" & IIf(Setting.SizeStockMRPwise = "Y", ", probat.[mrp]", "") &
                              " FROM probat WHERE (((probat.[CODE]) In (SELECT [CODE] FROM [probat] As Tmp GROUP BY [CODE],[BATCHNO]" & IIf(Setting.SizeStockMRPwise = "Y", ",[mrp]", "") & " HAVING Count(*)>1 " &
            " And [BATCHNO] = [probat].[BATCHNO] " & IIf(Setting.SizeStockMRPwise = "Y", " and [mrp]=[probat].[mrp]", "") & "))) " &
                              "ORDER BY probat.[CODE], probat.[BATCHNO],probat.[tempid]"

            Dim DR As DataRow
            Dim DT As New DataTable
            Dim DA As New OleDbDataAdapter(CMD)
            DA.Fill(DT)
            Dim PrevBatch As String = String.Empty
            Dim PrevCode As String = String.Empty
            Dim PrevTempId As Double = 0
            Dim L_bat As String
            ' The first row of each duplicate group is kept, and later rows with a larger tempid
            ' are deleted. Example: code A, batch B1, tempids 3, 5, 7 leads to deleting 5 and 7
            ' and keeping 3. A row whose tempid equals the previous one is not deleted.
            For Each DR In DT.Rows
                L_bat = Trim(DR!batchno)
                If Setting.SizeStockMRPwise = "Y" Then
                    ' With MRP-wise stock, the comparison key is the trimmed batch with the
                    ' numeric MRP appended. For example, batch "B1" with mrp 12.5 gives "B112.5".
                    L_bat = L_bat & Val(DR!mrp)
                End If
                If PrevBatch = L_bat AndAlso PrevCode = CStr(DR!code & String.Empty) Then
                    If Val(DR!tempid & String.Empty) > PrevTempId Then
                        '==============================
                        CMD = New OleDbCommand
                        CMD.Connection = CN
                        CMD.CommandText = "delete from probat where tempid=? and code=?"
                        CMD.Parameters.AddWithValue("?", DR.Item("tempid"))
                        CMD.Parameters.AddWithValue("?", DR.Item("code"))
                        CMD.ExecuteNonQuery()
                        '==============================
                    End If
                End If
                ' The previous key is rebuilt in the same way as L_bat, so the next row compares
                ' against an identically formed string.
                PrevBatch = Trim(DR!batchno)
                If Setting.SizeStockMRPwise = "Y" Then
                    PrevBatch = PrevBatch & Val(DR!mrp)
                End If
                PrevCode = CStr(DR!code & String.Empty)
                PrevTempId = Val(DR!tempid & String.Empty)
            Next
            CN.Close()

        Catch EX As Exception
            CN.Close()
            MsgBox("Error found when deleting duplicate batch")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared DDL fragments according to DataFrom. "server" selects SQL Server syntax
    ''' (float, nvarchar, datetime, identity). Any other value selects Access/Jet syntax (double,
    ''' text(255), date, counter, and "add column").
    ''' </summary>
    Sub Structure_DataTypes()
        If DataFrom = "server" Then
            columnSql = " add "
        Else
            columnSql = " add column "
        End If
        If DataFrom = "server" Then
            doubleDatatype = "float"
        Else
            doubleDatatype = "double"
        End If
        If DataFrom = "server" Then
            textDataType = "nvarchar(250)"
        Else
            textDataType = "text(255)"
        End If
        If DataFrom = "server" Then
            dateDataType = "datetime"
        Else
            dateDataType = "date"
        End If
        If DataFrom = "server" Then
            autoDataType = " int identity(1,1) "
        Else
            autoDataType = " counter "
        End If
    End Sub

    Sub Structure_Verification()
        AddDatabaseIndexes()
        ' Runs before the new-table and new-field updates, so the dialect strings are set by the
        ' time those steps start.
        Structure_DataTypes()
        Update_FolderCheck()
        Update_NewTables_NewFields()


        Update_NewTables_NewFields_forSMSandOthers()
        Update_NewTables_NewFields_HMSLOGIN()
        update_ErrorsIn_HMSLOGIN()
        If InStr(comptype, "HOSPITAL") > 0 Then
            Update_NewTables_NewFields_HOSPITAL()
        End If

        If comptype = "ELECTRIC SERVICE" Then
            '==============================
            ELECTRIC_TABLE_CREATE()
            '==============================
        End If

        update_newSetups_atDataUpdateOnly()
        ' Setting is reloaded after update_newSetups_atDataUpdateOnly. From here on, values taken
        ' from Setting, including both currency formats, reflect what that step wrote.
        Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
        currencyFormat = Setting.CurrencyFormat
        currencyFormatRounded = Setting.CurrencyFormatRounded
        update_newPowers_atDataUpdateOnly()
        update_UserSettings()
        update_Default_Format_name_AtDataUpdationOnly()
        update_Default_SMS_name_AtDataUpdationOnly()
        update_ErrorsIn_ButPath_DeleteDuplicateUsers()
        Update_In_DisUserName()
        update_ErrorsInLEDGERNAME()
        update_ErrorsInMDIS()
        update_ErrorsInDIS()
        update_ErrorsInItems()
        update_ErrorsInProbat()
        update_ErrorsInItemsGroups()
        update_ErrorsInSlipno()
        update_ErrorsInVouchers()
        update_ErrorsInMLID()
        update_ErrorsInHsnMst()
        update_ErrorsInPendings()
        Errors_In_VoucherPosting()
        ' Temp tables are dropped only after all repair steps have run.
        Delete_TempFiles()


        LogIn_LogOut(New UserLogBookClass With {.WorkType = "Structure Verify", .Ext = compid, .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = ""})
        Dim CN As New OleDbConnection
        Dim CMD As New OleDbCommand
        CN.ConnectionString = connectionString
        CN.Open()

        CMD = New OleDbCommand
        CMD.Connection = CN
        ' The drop error is ignored, so a missing slhssktt does not stop the rebuild that follows.
        CMD.CommandText = "drop table slhssktt"
        Try
            CMD.ExecuteNonQuery()
        Catch EX As Exception

        End Try

        CMD = New OleDbCommand
        CMD.Connection = CN
        ' "where 1=0" copies the column layout of dis into a new slhssktt table without copying
        ' any rows.
        CMD.CommandText = "select * into slhssktt from dis where 1=0 "
        Try
            CMD.ExecuteNonQuery()
        Catch EX As Exception

        End Try
        CN.Close()
    End Sub

    Sub Update_FolderCheck()
        ' Each folder is checked and created separately under the application directory. PHOTO is
        ' created before its REDUCED subfolder.
        If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\PHOTO") = False Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\PHOTO")
        End If
        If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\PHOTO\REDUCED") = False Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\PHOTO\REDUCED")
        End If

        If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\DOCUMENT") = False Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\DOCUMENT")
        End If
    End Sub
End Module
