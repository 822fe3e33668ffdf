' Recomputes the opening, debit, credit and balance figures stored on every acgroup row, either by
' handing the job to a web service or by working on the local database over OleDb. The local path
' runs three steps that must stay in this order: zero all group figures, fill each group from the
' ledgername rows carrying its ordno, then roll each group's child rows (those whose [group]
' equals its ordno) into it and store its balance. Openings are stored unsigned with a Dr/Cr flag
' and become signed sums (Dr plus, Cr minus) for the arithmetic. The IndexUpdateForm progress
' display is driven only when pgbar is True, using the shared counter i.
Imports WelsaVel.appLoginSer
Imports System.Environment
Imports System.Data.OleDb
Imports System.Web.Script.Serialization

Partial Module WavesSelfDoctor
    ''' <summary>
    ''' pgbar only controls the progress form; the ONLINE branch ignores it and shows no progress.
    ''' </summary>
    Public Sub update_AcGroups_atDataUpdateOnly(pgbar As Boolean)
        Dim sql As String
        Dim sums As Double = 0
        Dim optype As String = String.Empty
        Dim balance As Double = 0
        Dim baltype As String = String.Empty
        sql = String.Empty
        If ServerDType = "ONLINE" Then
            ' The server connection settings, licNo and compid are packed into one request object
            ' and sent as JSON, so in this branch the service does all the recalculation and
            ' nothing is read or written locally.
            Dim txtlog As New EKycRequest(Of EKycValues(Of String, String, String, String, Double, String))(New EKycValues(Of String, String, String, String, Double, String)(ServerPath, ServerDataBase, ServerUserId, ServerUserPass, CuInfo.licNo, compid))
            Dim se As New JavaScriptSerializer
            Dim q1 = se.Serialize(txtlog)
            Dim acctrl As New appLoginSer.appLoginSer1
            acctrl.Update_AcGroupsBalanceMethod(q1)
        Else
            Dim cn As New OleDbConnection
            ' Every statement opens and closes the connection itself; the Finally block closes it
            ' again in case an exception left it open.
            Try
                sums = 0 : optype = String.Empty : balance = 0 : baltype = String.Empty : sql = String.Empty
                If pgbar = True Then
                    IndexUpdateForm.Show()
                    IndexUpdateForm.panelIndex.Visible = True
                    mainform.Refresh()
                    IndexUpdateForm.lblCentre.Text = "0 %"
                    IndexUpdateForm.ProgressBar1.Value = 0
                    IndexUpdateForm.Refresh()
                End If
                cn.ConnectionString = connectionString
                ' Clears all four figures first, so no run starts from earlier totals; balance
                ' stays 0 until the second pass writes it.
                sql = "update acgroup set opning=0,debit= 0,credit=0,balance=0"
                Dim ccmd As New OleDbCommand(sql, cn)
                cn.Open()
                ccmd.ExecuteNonQuery()
                cn.Close()
                sql = "select * from acgroup"
                Dim AGCadap As New OleDbDataAdapter(sql, cn)
                Dim DsAg As New DataSet
                cn.Open()
                AGCadap.Fill(DsAg, "acgroup")
                cn.Close()
                If pgbar = True Then
                    ' Maximum is set once here and reused by the second pass, which reads the same
                    ' acgroup rows.
                    IndexUpdateForm.ProgressBar1.Maximum = DsAg.Tables("acgroup").Rows.Count()
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & DsAg.Tables("acgroup").Rows.Count()
                    IndexUpdateForm.Refresh()
                    IndexUpdateForm.ProgressBar1.Value = 0
                End If
                i = 0
                For Each ln As DataRow In DsAg.Tables("acgroup").Rows
                    ' Both filters match ordno exactly; the strcomp form with mode 0 is a binary,
                    ' case-sensitive comparison in Access SQL.
                    If DataFrom = "server" Then
                        sql = "select sum(opening) as sumope,optype,sum(debit) as sumdebit,sum(credit) as sumcredit from ledgername where (case when ordno=? then 0 else 1 end)=0  group by optype"
                    Else
                        sql = "select sum(opening) as sumope,optype,sum(debit) as sumdebit,sum(credit) as sumcredit from ledgername where strcomp(ordno,?,0)=0 group by optype"
                    End If
                    Dim cmdopo As New OleDbCommand(sql, cn)
                    ' OleDb binds parameters by position to the ? marker, so the name "@a" has no
                    ' effect.
                    cmdopo.Parameters.AddWithValue("@a", ln("ordno"))
                    Dim AGCadap1 As New OleDbDataAdapter(cmdopo)
                    Dim DsAg1 As New DataSet
                    cn.Open()
                    AGCadap1.Fill(DsAg1, "ledger")
                    cn.Close()
                    Dim sumOp As Double = 0
                    Dim sumDebit As Double = 0
                    Dim sumCredit As Double = 0
                    balance = 0
                    ' Each optype row adds a signed opening: a Dr row of 500 and a Cr row of 200
                    ' give sumOp = 300, Dr. With no ledger rows every sum stays 0.
                    For Each lns As DataRow In DsAg1.Tables("ledger").Rows
                        If lns("optype") = "Dr" Then
                            sumOp = sumOp + lns("sumope")
                        Else
                            sumOp = sumOp - lns("sumope")
                        End If
                        sumDebit = sumDebit + lns("sumdebit")
                        sumCredit = sumCredit + lns("sumcredit")
                    Next
                    ' Both branches give sumOp + debit - credit. For sumOp = -100, debit 30,
                    ' credit 50: optype Cr, balance = -(100 + 50 - 30) = -120. A sumOp of exactly
                    ' 0 is flagged Cr.
                    If sumOp > 0 Then
                        optype = "Dr"
                        balance = sumOp + sumDebit - sumCredit
                    Else
                        optype = "Cr"
                        balance = (Math.Abs(sumOp) + sumCredit - sumDebit) * -1
                    End If
                    ' A zero balance is flagged Cr.
                    If balance > 0 Then
                        baltype = "Dr"
                    Else
                        baltype = "Cr"
                    End If
                    ' The C5 group keeps its opening, but its debit and credit are written as 0
                    ' rather than the ledger sums.
                    If ln("ordno") = "C5" Then
                        If DataFrom = "server" Then
                            sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "', debit=0,credit=0 where (case when ordno=? then 0 else 1 end)=0 "
                        Else
                            sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "',debit=0,credit=0 where strcomp(ordno,?,0)=0"
                        End If
                        Dim cmd1 As New OleDbCommand(sql, cn)
                        cmd1.Parameters.AddWithValue("@a", ln("ordno"))
                        cn.Open()
                        cmd1.ExecuteNonQuery()
                        cn.Close()
                    Else
                        If DataFrom = "server" Then
                            sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "', debit=" & sumDebit & ",credit=" & sumCredit & " where (case when ordno=? then 0 else 1 end)=0 "
                        Else
                            sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "',debit=" & sumDebit & ",credit=" & sumCredit & " where strcomp(ordno,?,0)=0"
                        End If
                        Dim cmd1 As New OleDbCommand(sql, cn)
                        cmd1.Parameters.AddWithValue("@a", ln("ordno"))
                        cn.Open()
                        cmd1.ExecuteNonQuery()
                        cn.Close()
                    End If
                    If pgbar = True Then
                        ' i is shown before it is incremented, so the bar ends at row count minus
                        ' one.
                        IndexUpdateForm.ProgressBar1.Value = i
                        IndexUpdateForm.lblCentre.Text = Math.Round(i / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                        IndexUpdateForm.Refresh()
                    End If
                    i = i + 1
                Next
                'sub groups
                sql = "select * from acgroup order by [group] desc"
                ' Rows are read after the first pass, so each row's own figures here are its
                ' ledger totals; the descending [group] order decides which groups are rolled up
                ' first.
                Dim AGCadap2 As New OleDbDataAdapter(sql, cn)
                Dim DsAg2 As New DataSet
                cn.Open()
                AGCadap2.Fill(DsAg2, "acgroup")
                cn.Close()
                If pgbar = True Then
                    IndexUpdateForm.ProgressBar1.Value = 0
                End If
                i = 0
                Dim nmLen As Integer = 0
                For Each ln As DataRow In DsAg2.Tables("acgroup").Rows
                    nmLen = Len(ln("ordno"))
                    If ln("ordno") = "D31" Then
                        X = 0
                    End If
                    If DataFrom = "server" Then
                        ' Rows with ordno C5 are left out of every parent's sum, except when the
                        ' current row is C5 itself, where the extra filter is dropped.
                        sql = "select opning,optype,debit,credit from acgroup where (case when [group]=? then 0 else 1 end)=0 " & IIf(ln("ordno") = "C5", "", " AND ordno<>'C5' ")
                    Else
                        sql = "select opning,optype,debit,credit  from acgroup where strcomp([group],?,0)=0 " & IIf(ln("ordno") = "C5", "", " AND ordno<>'C5' ")
                    End If
                    Dim cmdopo As New OleDbCommand(sql, cn)
                    cmdopo.Parameters.AddWithValue("@a", ln("ordno"))
                    Dim AGCadap1 As New OleDbDataAdapter(cmdopo)
                    Dim DsAg1 As New DataSet
                    cn.Open()
                    AGCadap1.Fill(DsAg1, "ledger")
                    cn.Close()
                    Dim sumOp As Double = 0
                    ' Starts from the row's own stored opening, turned back into a signed value;
                    ' Cr 80 becomes -80.
                    If ln("optype") = "Cr" Then
                        sumOp = Val(ln("opning")) * -1
                    Else
                        sumOp = Val(ln("opning"))
                    End If
                    ' Also copies the row's opening flag into the shared Module1.optype, which
                    ' other code may read.
                    Module1.optype = ln("optype")
                    Dim sumDebit As Double = Val(ln("debit"))
                    Dim sumCredit As Double = Val(ln("credit"))
                    balance = 0
                    ' Child rows are queried live, so a child already rolled up earlier in this
                    ' pass adds its rolled-up totals, while one not yet processed adds only its
                    ' ledger totals.
                    For Each lns As DataRow In DsAg1.Tables("ledger").Rows
                        If lns("optype") = "Dr" Then
                            sumOp = sumOp + lns("opning")
                        Else
                            sumOp = sumOp - lns("opning")
                        End If
                        sumDebit = sumDebit + lns("debit")
                        sumCredit = sumCredit + lns("credit")
                    Next
                    If sumOp > 0 Then
                        optype = "Dr"
                        balance = sumOp + sumDebit - sumCredit
                    Else
                        optype = "Cr"
                        balance = (Math.Abs(sumOp) + sumCredit - sumDebit) * -1
                    End If
                    If balance > 0 Then
                        baltype = "Dr"
                    Else
                        baltype = "Cr"
                    End If
                    If DataFrom = "server" Then
                        ' Unlike the first pass, this update also stores the balance, as an
                        ' absolute value whose sign is carried by baltype.
                        sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "',debit=" & sumDebit & ",credit=" & sumCredit & ",balance=" & Math.Abs(balance) & ",baltype='" & baltype & "' where (case when ordno=? then 0 else 1 end)=0 "
                    Else
                        sql = "update acgroup set opning=" & Math.Abs(sumOp) & ",optype='" & optype & "',debit=" & sumDebit & ",credit=" & sumCredit & ",balance=" & Math.Abs(balance) & ",baltype='" & baltype & "' where strcomp(ordno,?,0)=0 "
                    End If
                    Dim cmd1 As New OleDbCommand(sql, cn)
                    cmd1.Parameters.AddWithValue("@a", ln("ordno"))
                    cn.Open()
                    cmd1.ExecuteNonQuery()
                    cn.Close()
                    If pgbar = True Then
                        IndexUpdateForm.ProgressBar1.Value = i
                        IndexUpdateForm.lblCentre.Text = Math.Round(i / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                        IndexUpdateForm.Refresh()
                    End If
                    i = i + 1
                Next
            Catch ex As Exception
                ' An error ends the recalculation at that row and is only shown in a message box;
                ' statements already run stay applied, since no transaction wraps them.
                MsgBox(ex.ToString)
            Finally
                cn.Close()
            End Try
        End If
    End Sub
End Module
