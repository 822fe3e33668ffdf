Imports System.Data.OleDb

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Batch import: each source row's batch is added under the item found by the txtCheck mode
    ''' (item name, item code, or item name + packing); rows whose item is not in the master are
    ''' skipped, and a batch already saved for that item is left as it is.
    ''' </summary>
    Private Sub Import_Batch()
        Variable_List_Batch()
        Import_Rows("BATCH", Sub(con As OleDbConnection)
                                 Dim cmd As New OleDbCommand("", con)
                                 If txtCheck.Text = "ITEM CODE" Then
                                     cmd.CommandText = "select code from items WHERE name=? "
                                     cmd.Parameters.AddWithValue("@a", arr("BI_PRODCODE"))
                                 ElseIf txtCheck.Text = "ITEM NAME + PACKING" Then
                                     cmd.CommandText = "select code from items WHERE billname=? and packing=?"
                                     cmd.Parameters.AddWithValue("@a", arr("BI_PROD"))
                                     cmd.Parameters.AddWithValue("@b", arr("BI_PACKING"))
                                 Else
                                     cmd.CommandText = "select code from items WHERE billname=? "
                                     cmd.Parameters.AddWithValue("@a", arr("BI_PROD"))
                                 End If
                                 Dim code As Object = cmd.ExecuteScalar()
                                 If code Is Nothing OrElse IsDBNull(code) OrElse Trim(arr("BI_BATCH")).Length = 0 Then Return
                                 DataTransferAll.CreateBatch(Val(code), arr("BI_BATCH"), arr("BI_PROD"), arr("BI_PRODCODE"), Val(arr("BI_MRP")), Val(arr("BI_RATEA")), Val(arr("BI_PURRATE")), If(Val(arr("BI_TAX")) > 0, "T", ""), Val(arr("BI_TAX")))
                             End Sub)
    End Sub

    ''' <summary>
    ''' Reads the chosen file (the first sheet of an Excel file, or a table of the company data),
    ''' fills arr from each row through the format's imDet column map, and runs eachRow with the
    ''' company connection, showing progress on IndexUpdateForm as Import_Item does.
    ''' </summary>
    Private Sub Import_Rows(ByVal what As String, ByVal eachRow As Action(Of OleDbConnection))
        Dim exlCon As New OleDbConnection
        Dim con As New OleDbConnection(connectionString)
        Try
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : " & what & " FROM EXCEL" & vbCrLf & "File Name : " & txtPath.Text & vbCrLf & "Data From : " & DataTransferAll.pathFrom
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            con.Open()
            Dim da As OleDbDataAdapter
            If txtFileType.Text = "EXCEL" Then
                exlCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtPath.Text & ";Extended Properties=Excel 3.0;")
                exlCon.Open()
                Dim sheets As DataTable = exlCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                da = New OleDbDataAdapter("SELECT * FROM [" & sheets.Rows(0)("TABLE_NAME") & "] ", exlCon)
            Else
                da = New OleDbDataAdapter("SELECT * FROM [" & txtPath.Text & "] ", con)
            End If
            Dim dt As New DataTable
            da.Fill(dt)
            Dim map As New DataTable
            Dim cmd As New OleDbCommand("select vari,coln from imDet where code=?", con)
            cmd.Parameters.AddWithValue("@code", myFormatCode)
            Dim mapDa As New OleDbDataAdapter(cmd)
            mapDa.Fill(map)

            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
            ' The line number counts from 1 as Import_Item takes it: 3 starts at the third DataTable row.
            Dim first As Integer = CInt(Math.Max(0, If(myFormatLineNo > 1, myFormatLineNo - 1, myFormatLineNo)))
            Dim done As Integer = 0
            For rn As Integer = first To dt.Rows.Count - 1
                For Each m As DataRow In map.Rows
                    arr(m("vari")) = dt.Rows(rn)(Asc(m("coln")) - 65) & String.Empty
                Next
                eachRow(con)
                done += 1
                IndexUpdateForm.ProgressBar1.Value = done
                IndexUpdateForm.lblCentre.Text = Math.Round(done / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & done
                IndexUpdateForm.Refresh()
            Next
            MessageBox.Show("The " & what & " import is complete!")
        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        con.Close()
        exlCon.Close()
    End Sub

End Class
