Partial Public Class OpticalToolCalcForm
    ''' <summary>
    ''' Marks the job cancelled and keeps its rows: mdis canc='Y', dis mfritem 'CANCEL' (as
    ''' OpticalDetailForm does).
    ''' </summary>
    Public Sub Cancel_Job(vch As Double, chl As String)
        Dim cn As New OleDb.OleDbConnection(connectionString)
        cn.Open()
        For Each sql As String In {"update mdis set canc='Y' where voucher=?", "update dis SET mfritem='CANCEL' where voucher=?"}
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("?", vch)
            cmd.ExecuteNonQuery()
        Next
        cn.Close()
    End Sub
End Class
