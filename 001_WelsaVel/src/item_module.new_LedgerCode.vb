Imports System.Data.OleDb
Partial Module item_module

    ''' <summary>
    ''' Returns the next free ledger id, the way addledgerform.ledadd numbers a new account: the
    ''' highest numeric id plus one (3001 on an empty table), or the slipno counter plus one when
    ''' that counter is above 2000. The counter is reset to 0 once read, as ledadd does.
    ''' </summary>
    Public Function new_LedgerCode() As String
        Dim con2 As New OleDbConnection(CompanyModule.connectionString)
        con2.Open()
        Dim query As String
        If DataFrom = "server" Then
            query = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
        Else
            query = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
        End If
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter(query, con2)
        da.Fill(ds, "ledgername_Table")
        If ds.Tables(0).Rows.Count > 0 Then
            new_LedgerCode = CStr(Val(ds.Tables(0).Rows(0).Item("ID").ToString) + 1)
        Else
            new_LedgerCode = "3001"
        End If
        Try
            Dim ds1 As New DataSet
            Dim da1 As New OleDbDataAdapter("select codep from slipno where srno=1 and codep<>'0' ", con2)
            da1.Fill(ds1, "slipno")
            If ds1.Tables("slipno").Rows.Count > 0 Then
                If Val(ds1.Tables("slipno").Rows(0).Item("codep") & String.Empty) > 2000 Then
                    new_LedgerCode = CStr(Val(ds1.Tables("slipno").Rows(0).Item("codep") & String.Empty) + 1)
                End If
                Dim cmd As New OleDbCommand("update slipno set codep=? where srno=1 ", con2)
                cmd.Parameters.AddWithValue("@a", "0")
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
        End Try
        con2.Close()
    End Function
End Module
