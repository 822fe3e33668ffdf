Imports System.Data.OleDb

Partial Friend Class itemform

    ''' <summary>
    ''' Returns the salt name (parnam, the text SaltListForm searches on) of the first salt whose
    ''' code is in codeList, a quoted list such as 'S12' or 'S12','S40'; empty when none matches.
    ''' </summary>
    Private Function get_Salt(ByVal codeList As String) As String
        Dim codes() As String = codeList.Split(","c)
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("select parnam from supportall where sgcode='SALT' and code in (" & String.Join(",", Enumerable.Repeat("?", codes.Length)) & ")", cn)
            For Each c As String In codes
                cmd.Parameters.AddWithValue("@code", c.Trim.Trim("'"c))
            Next
            Return cmd.ExecuteScalar() & String.Empty
        End Using
    End Function
End Class
