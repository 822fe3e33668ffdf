Imports System.Data.OleDb

Partial Friend Class VoucherEntryForm

    ''' <summary>
    ''' The cheque number to offer for a payment from bank ledger bankCode: one past the highest
    ''' cheque number its voucher lines already carry, kept as wide as the series (chqSer, the
    ''' first leaf of the ledger's cheque book, from its bank details), and never below that first
    ''' leaf. With no cheque used yet the series itself is offered; with neither, an empty box.
    ''' </summary>
    Public Function Cheque_GetNextNo(ByVal bankCode As String, ByVal chqSer As String) As String
        Dim series As String = Trim(chqSer & String.Empty)
        Dim lastNo As Double = 0
        Dim width As Integer = series.Length
        Try
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim cmd As New OleDbCommand("select chqno from vouchers where pcode=? and chqno<>''", cn)
                cmd.Parameters.AddWithValue("@pcode", bankCode & String.Empty)
                Using rd As OleDbDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        Dim chq As String = Trim(rd(0) & String.Empty)
                        If IsNumeric(chq) AndAlso Val(chq) > lastNo Then
                            lastNo = Val(chq)
                            width = Math.Max(width, chq.Length)
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Dim nextNo As Double = lastNo + 1
        If IsNumeric(series) AndAlso Val(series) > nextNo Then nextNo = Val(series)
        If lastNo = 0 AndAlso Not IsNumeric(series) Then Return series
        Return Format(nextNo, New String("0"c, Math.Max(width, 1)))
    End Function
End Class
