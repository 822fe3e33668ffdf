' Recomputes the outstanding balance and post-dated deduction (pdless) of pending bills for
' ledgers whose ref is 'B', either for all of them or for one id, and shows progress on
' IndexUpdateForm when pgbar is set. It reads the shared dtLedger table and the module-level
' connectionString, DataFrom and CompanyModule.comptype. It loads the pendings rows and the summed
' type 'A' adjustments from pend once, before the loop. One connection stays open while each
' ledger's pend.svoucher links are refreshed and its bills' balance and pdless are rewritten.
' Nothing is processed when dtLedger is Nothing.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor
    ''' <summary>
    ''' An empty id processes every 'B' ledger and loads all pendings and adjustments; a non-empty
    ''' id narrows the ledger filter and both queries to that id.
    ''' </summary>
    Public Sub Ledger_Outstanding_atDataUpdateOnly(ByVal [id] As String, ByVal idList As String, ByVal pgbar As Boolean)
        Dim idstr As String
        Dim lastledger As String = String.Empty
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

            If dtLedger IsNot Nothing Then
                Dim conpend As New OleDbConnection

                conpend.ConnectionString = connectionString
                Dim clsFrmpend As New OleDbCommand
                ' This is a DataTable.Select filter, not SQL; single quotes in the id are doubled
                ' so the filter still parses, e.g. id 12 gives ref='B'  and id='12'.
                idstr = "ref='" & "B" & "' " & IIf([id].Length > 0, " and id='" & [id].Replace("'", "''") & "'", "") & " "
                If pgbar Then
                    ' Maximum counts every ledger row, not only the filtered ones, so a single-id
                    ' run ends well short of 100 %.
                    IndexUpdateForm.ProgressBar1.Maximum = dtLedger.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtLedger.Rows.Count
                    IndexUpdateForm.Refresh()
                End If

                Dim sn As Integer = 1

                '#Update Balance
                clsFrmpend = New OleDbCommand
                clsFrmpend.Connection = conpend
                Dim cmdAs As String
                ' Rows are ordered by date parts, then vcn, so each ledger's bills are handled
                ' chronologically.
                cmdAs = "select * from pendings " & IIf([id].Length > 0, " where ord=?", "") & " order by year(ddate),month(ddate),day(ddate),vcn"
                clsFrmpend.CommandText = cmdAs
                If [id].Length > 0 Then clsFrmpend.Parameters.AddWithValue("@ord", [id])
                Dim daAs As New OleDb.OleDbDataAdapter(clsFrmpend)
                Dim dtAs As New DataTable
                conpend.Open()
                daAs.Fill(dtAs)
                conpend.Close()

                clsFrmpend = New OleDbCommand
                clsFrmpend.Connection = conpend
                Dim cmdAdj As String
                ' Sums adjustment amounts per adjusted voucher, settlement voucher, ledger and
                ' pdc; groups with a pdc go to pdless below, the rest reduce balance.
                cmdAdj = "select sum(final) as total,pdc,adjvoucher,svoucher,ord,[type] from pend where svoucher is not null and [type]='A' " & IIf([id].Length > 0, " and ord=?", "") & " group by adjvoucher,pdc,svoucher,ord,[type] "
                clsFrmpend.CommandText = cmdAdj
                If [id].Length > 0 Then clsFrmpend.Parameters.AddWithValue("@ord", [id])
                Dim daAdj As New OleDb.OleDbDataAdapter(clsFrmpend)
                Dim dtAdj As New DataTable
                conpend.Open()
                daAdj.Fill(dtAdj)
                conpend.Close()

                ' A null pdc becomes an empty string so that the LINQ filters testing pdc = "" and
                ' pdc <> "" can place every group; a null would match neither.
                For Each row In dtAdj.Select("pdc='' or pdc is null")
                    row("pdc") = ""
                Next

                ' This open connection is shared by every update in the loop and closed after the
                ' last ledger.
                conpend.Open()
                For Each rowLedg As DataRow In dtLedger.Select(idstr)
                    ' InStr returns 0 when the text is absent, so the svoucher refresh runs only
                    ' for other company types.
                    If InStr(CompanyModule.comptype, "FINANCE COMPANY") = 0 Then
                        Try
                            lastledger = rowLedg("id")
                            clsFrmpend = New OleDbCommand
                            clsFrmpend.Connection = conpend
                            ' Both statements copy svoucher from the pendings row whose voucher
                            ' equals pend.adjvoucher; the server path uses a correlated subquery,
                            ' the other an UPDATE join.
                            If DataFrom = "server" Then
                                clsFrmpend.CommandText = "Update pend set svoucher=(select svoucher from pendings where voucher=pend.adjvoucher) where ord=? and type='A'"
                            Else
                                clsFrmpend.CommandText = "Update pend as a,pendings as b set a.svoucher=b.svoucher where a.ord=? and b.voucher=a.adjvoucher AND type='A'"
                            End If
                            clsFrmpend.Parameters.AddWithValue("@ord", rowLedg("id"))
                            clsFrmpend.ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox("Error found in ledger when updating outstanding" & vbCrLf & rowLedg("lname") & vbCrLf & ex.Message)
                        End Try
                    End If

                    Dim arrayAs() As DataRow = dtAs.Select("ord='" & rowLedg("id") & "'")
                    For Each rowAs As DataRow In arrayAs
                        Dim svn As Double = rowAs("voucher")
                        Dim ssvn As Double = rowAs("svoucher")
                        Dim ordid As Double = rowLedg("id")
                        ' When no adjustments exist at all, the Else branch resets each bill from
                        ' final and itemope alone.
                        If dtAdj.Rows.Count > 0 Then
                            ' Keeps the group for this bill's voucher, svoucher and ledger with no
                            ' pdc; ord (text) is compared with the numeric id through VB
                            ' conversion, and adjvoucher and svoucher must be numeric for Field(Of
                            ' Double).
                            Dim qryA = From a In dtAdj
                                       Group By voucher = a.Field(Of Double)("adjvoucher"), pdc = a.Field(Of String)("pdc"), svoucher = a.Field(Of Double)("svoucher"), ord = a.Field(Of String)("ord") Into g = Group
                                       Where voucher = svn And svoucher = ssvn And ord = ordid And pdc = ""
                                       Select voucher, pdc, total = g.Sum(Function(p) p.Field(Of Double)("total"))
                            For Each rec In qryA
                                clsFrmpend = New OleDbCommand
                                clsFrmpend.Connection = conpend

                                ' Example: final 500, itemope 100 and a total of -150 give
                                ' 500-100-150 = 250; for a negative final, itemope and the total
                                ' are added instead.
                                If rowAs("final") < 0 Then
                                    clsFrmpend.CommandText = "update pendings set balance=final-(itemope*-1)+?,pdless=0 where voucher=? AND svoucher=?"
                                Else
                                    clsFrmpend.CommandText = "update pendings set balance=final-itemope-?,pdless=0 where voucher=? AND svoucher=?"
                                End If
                                ' OleDb binds ? by position, so parameters must be added as total,
                                ' voucher, svoucher; Math.Abs leaves the SQL to decide the sign.
                                clsFrmpend.Parameters.AddWithValue("@total", Math.Abs(rec.total))
                                clsFrmpend.Parameters.AddWithValue("@voucher", rowAs("voucher"))
                                clsFrmpend.Parameters.AddWithValue("@svoucher", rowAs("svoucher"))
                                clsFrmpend.ExecuteNonQuery()
                            Next

                            ' Post-dated adjustments set pdless to their absolute total and leave
                            ' balance as it is.
                            Dim qryAJ = From a In dtAdj
                                        Group By voucher = a.Field(Of Double)("adjvoucher"), pdc = a.Field(Of String)("pdc"), svoucher = a.Field(Of Double)("svoucher"), ord = a.Field(Of String)("ord") Into g = Group
                                        Where voucher = svn And svoucher = ssvn And ord = ordid And pdc <> ""
                                        Select voucher, pdc, total = g.Sum(Function(p) p.Field(Of Double)("total"))
                            For Each rec In qryAJ
                                clsFrmpend = New OleDbCommand
                                clsFrmpend.Connection = conpend

                                clsFrmpend.CommandText = "update pendings set pdless=? where voucher=? AND svoucher=?"
                                clsFrmpend.Parameters.AddWithValue("@total", Math.Abs(rec.total))
                                clsFrmpend.Parameters.AddWithValue("@voucher", rowAs("voucher"))
                                clsFrmpend.Parameters.AddWithValue("@svoucher", rowAs("svoucher"))
                                clsFrmpend.ExecuteNonQuery()
                            Next
                        Else
                            ' Same formulas as above with no adjustment term; pdless is cleared.
                            clsFrmpend = New OleDbCommand
                            clsFrmpend.Connection = conpend
                            If rowAs("final") < 0 Then
                                clsFrmpend.CommandText = "update pendings set balance=final-(itemope*-1),pdless=0 where voucher=? AND svoucher=?"
                            Else
                                clsFrmpend.CommandText = "update pendings set balance=final-itemope,pdless=0 where voucher=? AND svoucher=?"
                            End If
                            clsFrmpend.Parameters.AddWithValue("@voucher", rowAs("voucher"))
                            clsFrmpend.Parameters.AddWithValue("@svoucher", rowAs("svoucher"))
                            clsFrmpend.ExecuteNonQuery()
                        End If

                    Next

                    If pgbar Then
                        IndexUpdateForm.ProgressBar1.Value = sn
                        ' Example: with 200 ledger rows, the 50th processed ledger shows 25 %.
                        IndexUpdateForm.lblCentre.Text = Math.Round(sn / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & sn
                        IndexUpdateForm.lblCentre.Refresh()
                        IndexUpdateForm.lblRight.Refresh()
                    End If
                    sn = sn + 1
                Next
                conpend.Close()
            End If
        Catch ex As Exception
            ' Any error not caught above ends the whole run, and the message names the last ledger
            ' id recorded before the failure.
            MsgBox(lastledger & vbCrLf & "Problem found in Updation of Outstanding")
        End Try
    End Sub

End Module
