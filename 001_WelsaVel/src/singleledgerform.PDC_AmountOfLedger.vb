Imports System.Data.OleDb

Partial Friend Class singleledgerform

    ''' <summary>
    ''' The ledger's post-dated cheques (voucher lines marked pdc 'Y', which the ledger view leaves
    ''' out): one row with "amount", their total (debit plus credit), and "cnt", how many vouchers
    ''' they are in. A ledger with none gives amount 0 and cnt 0.
    ''' </summary>
    Public Function PDC_AmountOfLedger(ByVal ledgerCode As String) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("amount", GetType(Double))
        dt.Columns.Add("cnt", GetType(Integer))
        Dim amount As Double = 0
        Dim vouchers As New List(Of String)
        Try
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDbCommand("select voucher,debit,credit from vouchers where pcode=? and pdc='Y'", cn)
                cmd.Parameters.AddWithValue("@pcode", ledgerCode & String.Empty)
                Using rd As OleDbDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        amount += Val(rd("debit") & String.Empty) + Val(rd("credit") & String.Empty)
                        If Not vouchers.Contains(rd("voucher") & String.Empty) Then vouchers.Add(rd("voucher") & String.Empty)
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        dt.Rows.Add(amount, vouchers.Count)
        Return dt
    End Function
End Class
