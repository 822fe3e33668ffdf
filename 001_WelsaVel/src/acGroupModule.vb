' Folds stock-in-hand figures from the glmonth table into in-memory balance sheet rows. For each
' group row with ordno 'C' and each ledger row with ordno 'C5', one glmonth row is read for that
' ledger's id. Its debit minus credit is added to the group's balance, written to the ledger, and
' summed into every group row with ordno 'C5'.
Imports System.Data.OleDb


Module acGroupModule
    Public acgr As OleDbDataReader
    Public acgr1 As OleDbDataReader
    Public acgrOrdno As String
    Public checkacgroup As String
    Public acgrIndex As Integer
    Public Sub BalanceSheet_StockInHand(ByRef dtLed As DataTable, ByRef dtGroup As DataTable, ByVal connString As String)
        Dim conn As New OleDbConnection
        conn.ConnectionString = connString
        conn.Open()
        Dim stockInHand As Double = 0
        For Each grp As DataRow In dtGroup.Select("ordno='C'")    '' Current Assets
            For Each ldrow As DataRow In dtLed.Select("ordno='C5'")  '' Stock In Hand/Inventory
                ' Only the first returned row is used, so the record with the highest rough1 for
                ' this ledger supplies the debit and credit.
                Dim strqry As String = "select * from glmonth where code=?" & " order by rough1 desc"
                Dim vad As New OleDbDataAdapter(strqry, conn)
                vad.SelectCommand.Parameters.AddWithValue("?", CStr(ldrow("id") & ""))
                Dim dtgw1 As New DataTable
                vad.Fill(dtgw1)
                If dtgw1.Rows.Count > 0 Then
                    Dim chkrow As DataRow = dtgw1.Rows(0)
                    ' Balances are kept as a magnitude plus a Dr/Cr side, so the net is signed by
                    ' side, adjusted, then split again; e.g. 100 Dr with debit 30 and credit 200
                    ' gives -70, stored as 70 Cr.
                    If grp("baltype") = "Dr" Then   '' Dr 
                        grp("balance") = Val(grp("balance")) + Val(chkrow("debit")) - Val(chkrow("credit"))
                        ' A net of exactly zero ends up Cr here, while a zero ledger balance below
                        ' stays Dr.
                        If Val(grp("balance")) > 0 Then
                            grp("baltype") = "Dr"
                        Else
                            grp("baltype") = "Cr"
                        End If
                        grp("balance") = Math.Abs(grp("balance"))
                    Else   ''baltype .......cr
                        ' On the Cr side a debit lowers the balance; e.g. 100 Cr with debit 30 and
                        ' credit 200 gives 270 Cr.
                        grp("balance") = Val(grp("balance")) - Val(chkrow("debit")) + Val(chkrow("credit"))
                        If Val(grp("balance")) > 0 Then
                            grp("baltype") = "Cr"
                        Else
                            grp("baltype") = "Dr"
                        End If
                        grp("balance") = Math.Abs(grp("balance"))
                    End If
                    ldrow("balance") = Val(chkrow("debit")) - Val(chkrow("credit"))
                    If Val(ldrow("balance")) >= 0 Then
                        ldrow("baltype") = "Dr"
                    Else
                        ldrow("baltype") = "Cr"
                    End If
                    ' The group shows the sum of its stock ledgers, as each ledger shows its own.
                    stockInHand += Val(chkrow("debit")) - Val(chkrow("credit"))
                    ' Every pass overwrites the 'C5' group rows with the running total, so they
                    ' hold the full sum only after the last ledger; stockInHand is never reset
                    ' between outer 'C' groups.
                    For Each ldrow1 As DataRow In dtGroup.Select("ordno='C5'")
                        ldrow1("balance") = stockInHand
                        If Val(ldrow1("balance")) >= 0 Then
                            ldrow1("baltype") = "Dr"
                        Else
                            ldrow1("baltype") = "Cr"
                        End If
                    Next
                End If
            Next
        Next
        conn.Close()
    End Sub

End Module
