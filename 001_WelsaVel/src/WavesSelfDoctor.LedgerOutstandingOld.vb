' Recomputes the outstanding balance and post-dated deduction of each pending voucher for ledger
' entries whose ref is 'B', optionally for one ledger id, with an optional progress form. It loads
' the pendings rows and the summed type 'A' adjustments from pend once, then walks the matching
' ledger rows in dtLedger, which is shared module state. For each ledger row it first refreshes
' svoucher on pend, then writes balance and pdless into pendings for that ledger's vouchers.
' Nothing runs when dtLedger is Nothing.
Imports EMIGLOBAL.GLOBAL
Imports WelsaVelCmd
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Module WavesSelfDoctor
    Public Sub Ledger_Outstanding_atDataUpdateOnly_OLD(ByVal id As String, ByVal idList As String, pgbar As Boolean)
        If pgbar Then
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
        End If

        Try
            If dtLedger Is Nothing = False Then

                Dim cnn = New OleDbConnection
                cnn.ConnectionString = connectionString
                Dim cmd As New OleDbCommand
                Dim cmdtext As String
                ' Filter for dtLedger.Select: always ref='B', narrowed to one id when id is
                ' non-empty, with single quotes doubled so the literal stays intact.
                cmdtext = "ref='B' " & IIf(id.Length > 0, " and id='" & id.Replace("'", "''") & "'", "") & " "
                Dim dapend, dapend2 As OleDbDataAdapter
                Dim dspend As DataSet

                If pgbar Then
                    IndexUpdateForm.ProgressBar1.Maximum = dtLedger.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtLedger.Rows.Count
                    IndexUpdateForm.Refresh()
                End If

                cmd = New OleDbCommand
                cmd.Connection = cnn
                ' Sorting by year, month and day of ddate, then vcn, gives the chronological order
                ' in which vouchers are updated below.
                cmd.CommandText = "select * from pendings " & IIf(id.Length > 0, " where ord=?", "") & " order by year(ddate),month(ddate),day(ddate),vcn"
                If id.Length > 0 Then cmd.Parameters.AddWithValue("@ord", id)
                dapend2 = New OleDbDataAdapter(cmd)
                Dim dtpend As DataTable
                dtpend = New DataTable
                cnn.Open()
                dapend2.Fill(dtpend)
                cnn.Close()

                'Adjustment Part
                cmd = New OleDbCommand
                cmd.Connection = cnn
                ' Sums final per adjustment voucher, post-dated cheque marker, settled voucher and
                ' ledger, so each group holds the total adjusted against one pending voucher.
                cmd.CommandText = "select sum(final) as total,pdc,adjvoucher,svoucher,ord,[type] from pend where svoucher is not null and [type]='A' " & IIf(id.Length > 0, " and ord=?", "") & " group by adjvoucher,pdc,svoucher,ord,[type] "
                If id.Length > 0 Then cmd.Parameters.AddWithValue("@ord", id)
                dapend = New OleDbDataAdapter(cmd)
                dspend = New DataSet
                cnn.Open()
                dapend.Fill(dspend, "pend")
                cnn.Close()

                ' Null and empty pdc become the same "" value, so they form one group key below
                ' and both count as the non post-dated case.
                For Each r As DataRow In dspend.Tables("pend").Select("pdc='' or pdc is null")
                    r("pdc") = ""
                Next

                Dim i As Integer = 1
                cnn.Open()
                For Each rr As DataRow In dtLedger.Select(cmdtext)
                    If InStr(comptype, "FINANCE COMPANY") = 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = cnn
                        ' Two SQL forms of the same update: a correlated subquery when DataFrom is
                        ' "server", an Access-style joined update otherwise. It is skipped when
                        ' comptype contains "FINANCE COMPANY".
                        If DataFrom = "server" Then cmd.CommandText = "Update pend set svoucher=(select svoucher from pendings where voucher=pend.adjvoucher) where ord=? and type='A'" Else cmd.CommandText = "Update pend as a,pendings as b set a.svoucher=b.svoucher where a.ord=? and b.voucher=a.adjvoucher AND type='A'"
                        cmd.Parameters.AddWithValue("@ord", Convert.ToString(rr("id")))
                        cmd.ExecuteNonQuery()
                    End If


                    For Each r As DataRow In dtpend.Select("ord='" & rr("id") & "'")
                        Dim tot As Double
                        Dim tsd As Double
                        Dim lno As Double
                        tot = r("voucher")
                        ' tot, tsd and lno are the keys matched against the adjustment groups; lno
                        ' turns the ledger id into a number for comparison with ord.
                        tsd = r("svoucher")
                        lno = rr("id")

                        If dspend.Tables("pend").Rows.Count > 0 Then
                            ' Non post-dated adjustments reduce balance. When final is negative
                            ' the formula becomes final + itemope + |total|, e.g. final -500,
                            ' itemope 100, total 50 gives -350. Otherwise final 1000, itemope 200,
                            ' total -300 gives 1000 - 200 - 300 = 500.
                            For Each k In (From p In dspend.Tables("pend") Group p By voucher = p.Field(Of Double)("adjvoucher"), pdc = p.Field(Of String)("pdc"), svoucher = p.Field(Of Double)("svoucher"), ord = p.Field(Of String)("ord") Into g = Group Where voucher = tot AndAlso pdc = "" AndAlso svoucher = tsd AndAlso ord = lno Select voucher, pdc, total = g.Sum(Function(p) p.Field(Of Double)("total")))
                                cmd = New OleDbCommand
                                cmd.Connection = cnn
                                If r("final") < 0 Then
                                    cmd.CommandText = "update pendings set balance=final-(itemope*-1)+" & Math.Abs(k.total) & ",pdless=0 where voucher=" & r("voucher") & " AND svoucher=" & r("svoucher")
                                Else
                                    cmd.CommandText = "update pendings set balance=final-itemope-" & Math.Abs(k.total) & ",pdless=0 where voucher=" & r("voucher") & " AND svoucher=" & r("svoucher")
                                End If
                                cmd.ExecuteNonQuery()
                            Next

                            ' Post-dated adjustments leave balance alone and only record their
                            ' absolute sum in pdless.
                            For Each k In (From p In dspend.Tables("pend") Group p By voucher = p.Field(Of Double)("adjvoucher"), pdc = p.Field(Of String)("pdc"), svoucher = p.Field(Of Double)("svoucher"), ord = p.Field(Of String)("ord") Into g = Group Where voucher = tot AndAlso pdc <> "" AndAlso svoucher = tsd AndAlso ord = lno Select voucher, pdc, total = g.Sum(Function(p) p.Field(Of Double)("total")))
                                cmd = New OleDbCommand
                                cmd.Connection = cnn
                                cmd.CommandText = "update pendings set pdless=" & Math.Abs(k.total) & " where voucher=" & r("voucher") & " AND svoucher=" & r("svoucher")
                                cmd.ExecuteNonQuery()
                            Next

                        Else
                            ' With no adjustment rows loaded at all, balance is just final less
                            ' itemope and pdless is cleared. If rows exist but none match this
                            ' voucher, its balance is not rewritten.
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            If r("final") < 0 Then
                                cmd.CommandText = "update pendings set balance=final-(itemope*-1),pdless=0 where voucher=" & r("voucher") & " AND svoucher=" & r("svoucher")
                            Else
                                cmd.CommandText = "update pendings set balance=final-itemope,pdless=0 where voucher=" & r("voucher") & " AND svoucher=" & r("svoucher")
                            End If
                            cmd.ExecuteNonQuery()
                        End If

                    Next
                    If pgbar Then
                        IndexUpdateForm.ProgressBar1.Value = i
                        ' Percentage of rows handled against the Maximum set earlier, e.g. 3 of 12
                        ' gives 25 %.
                        IndexUpdateForm.lblCentre.Text = Math.Round(CType(i, Double) / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                        IndexUpdateForm.Refresh()
                    End If
                    i = i + 1
                Next
                cnn.Close()
            End If

        Catch ex As Exception
            ' Any failure during loading or updating ends the whole run with this single message.
            MsgBox("Problem found in Updation of Outstanding")
        End Try

    End Sub

End Module
