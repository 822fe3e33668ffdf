Imports System.Data.OleDb

Module UserCompanyListModule

    ''' <summary>
    ''' The companies and years each operator may open (usercompany of the login database, one row
    ''' per user id and company id), read fresh for the operator lists.
    ''' </summary>
    Public Function GetUserWiseCompanyList() As DataTable
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionStringLogin)
            cn.Open()
            Dim da As New OleDbDataAdapter("select * from usercompany order by userid,compid", cn)
            da.Fill(dt)
        End Using
        Return dt
    End Function

End Module
