Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After the party of a saved bill is changed (Update_ModifyBill_Party), the bill's own
    ''' outstanding rows (pendings, and the pend rows written under its voucher) still name the old
    ''' party. When the rebuilt journal posts the bill to the new party's ledger (or, with grouped
    ''' accounts, to its group ledger) and that party keeps outstanding (balance method other than
    ''' "O"), the rows are moved to it; when the journal leaves the party out (a cash bill posted
    ''' to the cash ledger) or the party keeps none, the bill leaves no open amount and its rows are
    ''' removed. Runs on a worker task; returns False when the update fails.
    ''' </summary>
    Public Function Update_Outstanding_For_VoucherlessBill(ByVal journalList As List(Of AccountVoucherClass)) As Boolean
        Dim partyLedgers As New List(Of String) From {MyPartyCode & String.Empty}
        If Setting.GroupOfAccounts = "Y" Then
            For Each ledgrow As DataRow In dtLedger.Select("id='" & Replace(MyPartyCode & String.Empty, "'", "''") & "'")
                If (ledgrow.Item("gAcc") & String.Empty).Trim.Length > 0 Then partyLedgers.Add(ledgrow.Item("gAcc") & String.Empty)
            Next
        End If
        ' An empty list means no journal was built here (the older, non-GST routines post
        ' directly), so the bill is taken as posted to the party.
        Dim postedToParty As Boolean = journalList Is Nothing OrElse journalList.Count = 0
        If Not postedToParty Then
            For Each jv As AccountVoucherClass In journalList
                If partyLedgers.Contains(jv.Pcode & String.Empty) Then postedToParty = True : Exit For
            Next
        End If

        Try
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                For Each tableName As String In {"pendings", "pend"}
                    Dim cmd As New OleDbCommand With {.Connection = cn}
                    If postedToParty AndAlso MyPartyBalMethod <> "O" Then
                        cmd.CommandText = "update " & tableName & " set ord=? where voucher=?"
                        cmd.Parameters.AddWithValue("@ord", MyPartyCode & String.Empty)
                    Else
                        cmd.CommandText = "delete from " & tableName & " where voucher=?"
                    End If
                    cmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
                    cmd.ExecuteNonQuery()
                Next
            End Using
            Return True
        Catch ex As Exception
            MsgBox("Outstanding of the bill not updated" & vbNewLine & ex.Message)
            Return False
        End Try
    End Function

End Class
