Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the party's open bills from pendings, each balance lowered by the advances (pend
    ''' type 'A') adjusted against it, the same way Get_OutStanding works them out. Rows whose
    ''' balance comes to zero are left out. crdr "Dr" keeps negative balances; "Cr" and "due" keep
    ''' the positive ones (the bills the party still owes), "due" sorted by due date.
    ''' </summary>
    Public Function Get_OutStandingS(ByVal myPartyCode As String, ByVal crdr As String) As DataTable
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("select * from pendings where ord=? ", cn)
            cmd.Parameters.AddWithValue("?", If(myPartyCode, ""))
            Dim da As New OleDbDataAdapter(cmd) : da.Fill(dt)

            cmd = New OleDbCommand("select final,adjvoucher,svoucher from pend where ord=? and [type]='A'", cn)
            cmd.Parameters.AddWithValue("?", If(myPartyCode, ""))
            Dim advanceDt As New DataTable
            da = New OleDbDataAdapter(cmd) : da.Fill(advanceDt)

            For Each dr1 As DataRow In dt.Rows
                Dim advanceSel As String = "adjvoucher=" & Val(dr1("voucher") & String.Empty)
                If InStr(comptype, "FINANCE") > 0 Then advanceSel &= " and svoucher=" & Val(dr1("svoucher") & String.Empty)
                Dim adjAmt As Double = 0
                For Each drA As DataRow In advanceDt.Select(advanceSel)
                    adjAmt += Val(drA("final") & String.Empty)
                Next
                Dim final As Double = Val(dr1("final") & String.Empty)
                Dim itemope As Double = Val(dr1("itemope") & String.Empty)
                If final < 0 OrElse adjAmt < 0 Then
                    dr1("balance") = Math.Round(final + If(final < 0, itemope, -itemope) + adjAmt, 2)
                Else
                    dr1("balance") = Math.Round(final - itemope - adjAmt, 2)
                End If
            Next
        End Using

        Dim result As DataTable = dt.Clone()
        For Each dr1 As DataRow In dt.Select(If(crdr = "Dr", "balance<0", "balance>0"), If(crdr = "due", "duedate,ddate,vcn", "ddate,vcn"))
            result.ImportRow(dr1)
        Next
        Return result
    End Function

End Class
