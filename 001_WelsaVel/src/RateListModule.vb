' Resets and refreshes stock rates for the current company database by copying MRP and RateA from
' another branch's database, then exports the batches that could not be matched to an Excel
' workbook. CopyRatesFromOthreBranchAsync first marks every probat row 'N' in the Select column,
' and only rows it matches by bill name and batch number in the source branch are set to 'Y'.
' ExportPendingToExcelAsync then runs ExportLogicInternal on a background task, which reads the
' remaining 'N' rows and writes them to a worksheet. Both paths build connection strings from the
' shared ServerPath, ServerDataBase, ServerUserId, ServerUserPass and compid values, so those must
' be set before either is called.
Imports System.Data.SqlClient
Imports System.IO
Imports OfficeOpenXml

Module RateListModule

    ' --- FUNCTIONS ---

    'Exports items still pending a rate update to an Excel file and opens it
    Private Sub ExportLogicInternal()
        ' 1. SETUP EXPORT PATH
        Dim mainFolder As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Exports")
        If Not Directory.Exists(mainFolder) Then Directory.CreateDirectory(mainFolder)

        Dim rnd As New Random
        ' Random.Next excludes its upper bound, so names run from Stock_1000.xlsx to
        ' Stock_9998.xlsx; a repeated number reuses the same path, and the existing file is
        ' deleted further down before writing.
        Dim filename As String = $"Stock_{rnd.Next(1000, 9999)}.xlsx"
        Dim excelFilePath As String = Path.Combine(mainFolder, filename)

        ' 2. DEFINE CONNECTION AND QUERY
        ' Ensure ServerDataBase is globally accessible in your environment
        Dim connString As String = $"Data Source={ServerPath};Initial Catalog={ServerDataBase}_hms_{compid};User ID={ServerUserId};Password={ServerUserPass};"
        ' Rows with Select = 'N' are the batches the rate copy reset but could not match in the
        ' source branch.
        Dim sqlQuery As String = "SELECT billname, batchno, balance FROM [probat] WHERE [Select] = 'N'"

        Dim dt As New DataTable()

        ' 3. RETRIEVE DATA
        Try
            Using conn As New SqlConnection(connString)
                conn.Open()
                Using cmd As New SqlCommand(sqlQuery, conn)
                    Using adapter As New SqlDataAdapter(cmd)
                        adapter.Fill(dt)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show("Database Error: " & ex.Message)
            ' Returning here skips the export, so a failed query produces no workbook at all.
            Exit Sub
        End Try

        ' 4. CHECK AND EXPORT
        If dt.Rows.Count > 0 Then
            Try
                Dim existingFile As New FileInfo(excelFilePath)
                If existingFile.Exists Then existingFile.Delete()

                Using package As New ExcelPackage(existingFile)
                    Dim worksheet = package.Workbook.Worksheets.Add("Pending Items")

                    ' Rename column headers for the final Excel export
                    If dt.Columns.Contains("billname") Then dt.Columns("billname").ColumnName = "Product Name"
                    If dt.Columns.Contains("batchno") Then dt.Columns("batchno").ColumnName = "Size"
                    If dt.Columns.Contains("balance") Then dt.Columns("balance").ColumnName = "Available Stock"

                    ' Headers are renamed before loading because LoadFromDataTable with True
                    ' writes the DataTable's column names as row 1, so billname appears as
                    ' "Product Name" in A1.
                    worksheet.Cells("A1").LoadFromDataTable(dt, True)

                    ' Formatting
                    Using rng = worksheet.Cells(1, 1, 1, dt.Columns.Count)
                        ' The styled range covers row 1 from column 1 to the column count, which
                        ' is A1:C1 for the three queried columns.
                        rng.Style.Font.Bold = True
                        rng.Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        rng.Style.Fill.BackgroundColor.SetColor(System.Drawing.Color.LightGray)
                    End Using

                    worksheet.Cells.AutoFitColumns()
                    package.Save()
                End Using

                ' Open the file automatically for the user
                Process.Start(New ProcessStartInfo(excelFilePath) With {.UseShellExecute = True})

            Catch ex As Exception
                MessageBox.Show("Excel Error: " & ex.Message)
            End Try
        Else
            MessageBox.Show("No records found where [Select] = 'N'.")
        End If
    End Sub

    Async Function CopyRatesFromOthreBranchAsync(CopyFromBranch As String) As Task(Of Boolean)
        Try
            ' Closing brackets are doubled so the branch name can sit inside the bracketed
            ' database identifiers built below; a Nothing argument becomes an empty string.
            Dim branchName As String = If(CopyFromBranch, "").Replace("]", "]]")

            ' 1. Link names
            Dim connStr1 As String = String.Format("Data Source={0};Initial Catalog={1}_hms_{2};User ID={3};Password={4};", ServerPath, ServerDataBase, CopyFromBranch, ServerUserId, ServerUserPass)
            ' Step 1 runs against the source branch's own database and refreshes its probat bill
            ' names from its items table, so the name join in step 4 sees current names on the
            ' source side.
            Using cn As New SqlConnection(connStr1)
                cn.Open()
                Dim str1 As String = "UPDATE P SET P.billname = I.billname " &
                         String.Format("FROM [{0}_hms_{1}].[wavesUser2].[probat] AS P ", ServerDataBase, branchName) &
                         String.Format("INNER JOIN [{0}_hms_{1}].[wavesUser2].[items] AS I ", ServerDataBase, branchName) &
                         "ON P.code = I.code;"
                Using cmd As New SqlCommand(str1, cn)
                    Await cmd.ExecuteNonQueryAsync
                End Using
            End Using

            ' 2. Reset rates and mark all batches as pending
            Dim connStr2 As String = String.Format("Data Source={0};Initial Catalog={1}_hms_{2};User ID={3};Password={4};", ServerPath, ServerDataBase, compid, ServerUserId, ServerUserPass)
            Using cn1 As New SqlConnection(connStr2)
                cn1.Open()
                ' Every row is reset here: the current MRP and RateA are kept in RATED and RATEE,
                ' and Select becomes 'N' so any row that step 4 leaves unmatched stays pending for
                ' the export.
                Using cmd1 As New SqlCommand("update [probat] set RATED=MRP,RATEE=RATEA,[Select]='N' ", cn1)
                    ' A CommandTimeout of 500 seconds replaces the 30-second default for these
                    ' whole-table updates.
                    cmd1.CommandTimeout = 500
                    Await cmd1.ExecuteNonQueryAsync
                End Using

                ' 3. Link names
                Dim str2 As String = "UPDATE P SET P.billname = I.billname " &
                                     "FROM [wavesUser2].[probat] AS P " &
                                     "INNER JOIN [wavesUser2].[items] AS I " &
                                     "ON P.code = I.code;"
                ' Names have to be linked before step 4 because that update matches rows on
                ' BILLNAME; a stale name here would leave the batch at 'N'.
                Using cmd2 As New SqlCommand(str2, cn1)
                    cmd2.CommandTimeout = 500
                    Await cmd2.ExecuteNonQueryAsync
                End Using

                ' 4. Copy MRP and RateA from the source branch
                Dim str3 As String = "UPDATE [Target] " &
                 "SET [Target].[MRP] = [Source].[MRP], " &
                 "    [Target].[RateA] = [Source].[RateA], " &
                 "    [Target].[Select] = 'Y' " &
                 String.Format("FROM [{0}_hms_{1}].[{2}].[probat] AS [Target] ", ServerDataBase, compid, ServerUserId) &
                 String.Format("INNER JOIN [{0}_hms_{1}].[{2}].[PROBAT] AS [Source] ", ServerDataBase, branchName, ServerUserId) &
                 "ON [Target].[BILLNAME] = [Source].[BILLNAME] AND [Target].[BATCHNO] = [Source].[BATCHNO];"
                ' Only rows whose BILLNAME and BATCHNO both match a source row receive the source
                ' MRP and RateA and Select 'Y'. For example, a batch that exists here but not in
                ' the source keeps its reset rates and stays 'N'.
                Using cmd3 As New SqlCommand(str3, cn1)
                    cmd3.CommandTimeout = 500
                    Await cmd3.ExecuteNonQueryAsync
                End Using
            End Using

            ' True is returned only after all four updates finish. Any exception shows a message
            ' box and returns False, and updates that already ran stay applied because no
            ' transaction wraps them.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error")
            Return False
        End Try

    End Function

    'Exports items pending a rate update to Excel without blocking the UI
    Async Function ExportPendingToExcelAsync() As Task
        ' Task.Run moves the work to a background thread.
        ' 'Await' releases the UI thread so it doesn't freeze.
        Await Task.Run(Sub()
                           ExportLogicInternal()
                       End Sub)
    End Function

End Module
