Imports System.Data.OleDb

Partial Friend Class ledgerform

    ''' <summary>
    ''' Deletes a ledger shown in the Duplicate view (its name is used by another ledger too): its
    ''' sales, purchases, vouchers and pending bills move to the other ledger of that name, as
    ''' WavesMergeForm merges ledgers, then the ledger row goes, from the database and from
    ''' dtLedger, so the list the caller reloads no longer shows it.
    ''' </summary>
    Private Sub Ledgers_Duplicate_Delete(ByVal ledgerId As String, ByVal ledgerName As String)
        Dim keepId As String = String.Empty
        For Each r As DataRow In dtLedger.Rows
            If Trim(r("lname") & String.Empty).ToUpper() = Trim(ledgerName & String.Empty).ToUpper() AndAlso (r("id") & String.Empty) <> ledgerId Then
                keepId = r("id") & String.Empty
                Exit For
            End If
        Next
        If keepId.Length = 0 Then
            MsgBox("No other ledger has the name " & ledgerName)
            Exit Sub
        End If

        Try
            Dim cn As New OleDbConnection(connectionString)
            cn.Open()
            For Each sqlText As String In New String() {"update dis set codep=? where codep=? ",
                                                       "update mdis set codep=? where codep=? ",
                                                       "update vouchers set pcode=? where pcode=? ",
                                                       "update vouchers set pcode1=? where pcode1=? ",
                                                       "update pendings set ord=? where ord=? ",
                                                       "update pend set ord=? where ord=? "}
                Dim cmd As New OleDbCommand(sqlText, cn)
                cmd.Parameters.AddWithValue("@to", keepId)
                cmd.Parameters.AddWithValue("@from", ledgerId)
                cmd.ExecuteNonQuery()
            Next
            Dim del As New OleDbCommand("delete from ledgername where id=?", cn)
            del.Parameters.AddWithValue("@id", ledgerId)
            del.ExecuteNonQuery()
            cn.Close()
            Update_Bill_Ledger(keepId, "")

            For Each r As DataRow In dtLedger.Select("id='" & ledgerId.Replace("'", "''") & "'")
                dtLedger.Rows.Remove(r)
            Next
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Delete", .Ext = compid, .TranType = "Duplicate Ledger",
                                                    .TranNo = ledgerId, .TranDt = "", .TranAmt = "", .TranStatus = "",
                                                    .TranParty = ledgerName, .Misc1 = keepId, .Misc2 = "", .Misc3 = "", .Misc4 = ""})
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
