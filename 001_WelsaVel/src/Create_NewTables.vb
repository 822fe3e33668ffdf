''' <summary>
''' Creates a new table, named by the caller, by copying the rows of dis or vouchers that match a
''' fixed filter through SELECT INTO, and gives only the dis copy a primary key on Id. Each method
''' opens its own connection from the shared connectionString and closes it in Finally.
''' </summary>
Module Create_NewTables
    Public Sub CreateTempDis(ByVal tablename As String)
        Dim con As New System.Data.OleDb.OleDbConnection()
        con.ConnectionString = connectionString
        con.Open()
        Try
        Dim query As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        ' SELECT INTO creates the table itself, so this statement fails if the table already
        ' exists.
        query = "select  * into " & QuoteName(tablename) & " from dis where flag=''"
        cmd = New OleDb.OleDbCommand(query, con)
        cmd.ExecuteNonQuery()
        ' This fails if the copied Id values contain duplicates or nulls, and then the new table
        ' stays in place without a key.
        query = "ALTER TABLE " & QuoteName(tablename) & " ADD CONSTRAINT " & QuoteName(tablename & "ID") & " PRIMARY KEY(Id)"
        cmd = New OleDb.OleDbCommand(query, con)
        cmd.ExecuteNonQuery()
        Finally
        con.Close()
        End Try
    End Sub
    Public Sub CreateTempVoucher(ByVal tablename As String)
        Dim con As New System.Data.OleDb.OleDbConnection()
        con.ConnectionString = connectionString
        con.Open()
        Try
        Dim query As String = String.Empty
        query = "select * into " & QuoteName(tablename) & " from vouchers where voucher=0"
        Dim cmd As New OleDb.OleDbCommand(query, con)
        cmd.ExecuteNonQuery()
        Finally
        con.Close()
        End Try
    End Sub
    Private Function QuoteName(ByVal name As String) As String
        If name Is Nothing Then name = String.Empty
        ' Brackets are stripped so a name cannot close the quoting early, so "a]b" becomes "[ab]".
        Return "[" & name.Replace("[", "").Replace("]", "") & "]"
    End Function
End Module
