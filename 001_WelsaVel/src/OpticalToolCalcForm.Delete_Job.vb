Partial Public Class OpticalToolCalcForm
    ''' <summary>
    ''' Removes the job's rows from mdis and dis by voucher (as OpticalDetailForm does).
    ''' </summary>
    Public Sub Delete_Job(vch As Double, chl As String)
        Dim cn As New OleDb.OleDbConnection(connectionString)
        cn.Open()
        For Each sql As String In {"delete from mdis where voucher=?", "delete from dis where voucher=?"}
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("?", vch)
            cmd.ExecuteNonQuery()
        Next
        cn.Close()
    End Sub
End Class
