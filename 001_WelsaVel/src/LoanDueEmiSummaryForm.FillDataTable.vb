Partial Public Class LoanDueEmiSummaryForm
    ''' <summary>
    ''' Runs a query (or stored procedure call) on the company database and returns its rows.
    ''' </summary>
    Private Function FillDataTable(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            cn.Open()
            Dim da As New OleDb.OleDbDataAdapter(New OleDb.OleDbCommand(sql, cn))
            da.Fill(dt)
        End Using
        Return dt
    End Function
End Class
