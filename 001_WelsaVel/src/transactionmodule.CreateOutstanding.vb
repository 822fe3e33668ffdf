' Keeps the outstanding-balance records for one saved voucher in step with that voucher, running
' as a BackgroundWorker DoWork handler that gets all its inputs from an ArgumentType in
' e.Argument. The first row of the voucher table and the party's ledger row choose the path. If
' the final amount is nonzero and the ledger's ref is not "O", an existing pendings row is updated
' along with its pend rows; if there is no such row, a new pendings row and a type 'N' pend row
' are inserted. After either write, the pendings balance is recomputed from summed pend amounts.
' In every other case the voucher's pendings rows are deleted.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Google.Apis.Gmail.v1.Data
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Net.WebRequestMethods
Imports File = System.IO.File

Imports TaxProEInvoice.API
Imports CaldaTro.API
Imports Microsoft.AspNetCore.SignalR.Client
Imports WelsaVel.AI
Imports System.Text.RegularExpressions
Imports Google.Apis.Auth.OAuth2

Partial Module transactionmodule

    ''' <summary>
    ''' Each query opens and closes MainCon around itself, and no transaction spans the steps. An
    ''' exception partway through leaves the earlier writes in place and skips the later ones. Only
    ''' the update and insert branches are inside Try; the ledger lookup and the delete branches are
    ''' not. Exceptions from those escape DoWork, and BackgroundWorker hands them to
    ''' RunWorkerCompleted as e.Error.
    ''' </summary>
    Sub CreateOutstanding_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim MdisDt As DataTable
        Dim PartyCode As String
        Dim Vcn As String
        Dim Voucher As Double
        Dim OutStandingAmount As Double
        ' SVoucher is set only in the insert branch, where it is written to both pendings and
        ' pend.
        Dim SVoucher As Double = 0
        Dim Ds As DataSet
        Dim Cmd As New OleDbCommand
        Dim MainCon As New OleDb.OleDbConnection
        ' The cast throws if e.Argument is not an ArgumentType. The fields are copied into locals
        ' once and Arg is not read again.
        Dim Arg As ArgumentType = CType(e.Argument, ArgumentType)
        MdisDt = CType(Arg._MdisDt, DataTable)
        PartyCode = CType(Arg._PartyCode, String)
        Voucher = CType(Arg._Voucher, Double)
        Vcn = CType(Arg._Vcn, String)
        OutStandingAmount = CType(Arg._OutStandingAmount, Double)
        MainCon.ConnectionString = CompanyModule.connectionString
        ' Only the first row is read, so MdisDt must hold at least one row; an empty table raises
        ' here before any database work.
        Dim Dr As DataRow = MdisDt.Rows(0)
        ' A zero final skips every lookup and jumps to the last Else, which deletes the voucher's
        ' pendings rows.
        If Dr("final") <> 0 Then
            Cmd = New OleDbCommand()
            Cmd.Connection = MainCon
            ' The ref column decides whether outstanding is kept at all. The ordno column supplies
            ' acgroup, and its first character picks invtype.
            Cmd.CommandText = "select ref,ordno from ledgername where id=?"
            ' OleDb binds parameters by position, not by name, so "@id" is only a label for the
            ' single placeholder.
            Cmd.Parameters.AddWithValue("@id", PartyCode)
            Dim Da As OleDbDataAdapter = New OleDbDataAdapter(Cmd)
            Ds = New DataSet
            MainCon.Open()
            Da.Fill(Ds, "led")
            MainCon.Close()
            ' An unknown party code yields no rows and takes the delete branch further down.
            If Ds.Tables("led").Rows.Count > 0 Then
                Dim drLed As DataRow
                ' drLed stays valid after Ds is reassigned below, because it refers to the row and
                ' not to the DataSet variable.
                drLed = Ds.Tables("led").Rows(0)
                ' A ledger whose ref is "O" falls to the delete branch, so no outstanding is kept
                ' for it.
                If Ds.Tables("led").Rows(0)("ref").ToString <> "O" Then

                    Cmd = New OleDbCommand()
                    Cmd.Connection = MainCon
                    ' The existence check keys on the Voucher argument, concatenated into the SQL
                    ' as a number. Only the row count of the result is used.
                    Cmd.CommandText = "select * from pendings where voucher=" & Voucher
                    Da = New OleDbDataAdapter(Cmd)
                    Ds = New DataSet
                    MainCon.Open()
                    Da.Fill(Ds, "pend")
                    MainCon.Close()
                    ' A voucher that already has pendings rows is rewritten in place; otherwise
                    ' new rows are created in the Else branch.
                    If Ds.Tables("pend").Rows.Count > 0 Then
                        Try
                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' The nineteen placeholders are filled in the order the parameters are
                            ' added below, because OleDb binds by position. Any reordering of the
                            ' SET list must be matched in the AddWithValue calls.
                            Cmd.CommandText = "update pendings set ord=?,ddate=?,vcn=?,invtype=?,final=?,balance=?,acgroup=?,duedays=?,duedate=?,pdless=?,mr=?,rout=?,area=?,itemiss=?,itemope=?,readydate=?,syncs=?,gene1=?,remark=? where voucher=" & Voucher
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Cmd.Parameters.AddWithValue("@ddate", Dr("date"))
                            Cmd.Parameters.AddWithValue("@vcn", Dr("vcn"))
                            ' Sign rule for this group: S, O and DS are stored as given, while R,
                            ' W and CS are negated. For example, with OutStandingAmount 0 and
                            ' final 500, type R writes -500.
                            If Dr("type") = "S" Or Dr("type") = "R" Or Dr("type") = "W" Or Dr("type") = "O" Or Dr("type") = "DS" Or Dr("type") = "CS" Then
                                ' Mid(...,1,1) takes the first character of ordno. For these
                                ' types, invtype is "I" when it is "C"; otherwise it is the empty
                                ' string.
                                Cmd.Parameters.AddWithValue("@invtype", IIf(Mid(drLed("ordno"), 1, 1) = "C", "I", ""))
                                If Dr("type") = "S" Or Dr("type") = "O" Or Dr("type") = "DS" Then
                                    ' A nonzero OutStandingAmount replaces the row's final as the
                                    ' amount. For example, final 1180 with OutStandingAmount 1000
                                    ' writes 1000 to both final and balance.
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final"))
                                    End If

                                Else
                                    If OutStandingAmount <> 0 Then
                                        ' The override amount gets the same negation as the row
                                        ' amount, so 1000 becomes -1000 for R, W and CS.
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final") * -1)
                                    End If

                                End If
                            Else
                                ' For the remaining types, the letter that yields invtype "I" is
                                ' "D" instead of "C".
                                Cmd.Parameters.AddWithValue("@invtype", IIf(Mid(drLed("ordno"), 1, 1) = "D", "I", ""))
                                If Dr("type") = "P" Or Dr("type") = "B" Or Dr("type") = "Q" Or Dr("type") = "C" Or Dr("type") = "DP" Or Dr("type") = "CP" Then
                                    ' P, C and CP are negated. B, Q and DP keep their sign.
                                    If Dr("type") = "P" Or Dr("type") = "C" Or Dr("type") = "CP" Then
                                        If OutStandingAmount <> 0 Then
                                            Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                            Cmd.Parameters.AddWithValue("@balance", OutStandingAmount * -1)
                                        Else
                                            Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                            Cmd.Parameters.AddWithValue("@balance", Dr("final") * -1)
                                        End If

                                    Else
                                        If OutStandingAmount <> 0 Then
                                            Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                            ' For B, Q and DP, balance is stored as an absolute
                                            ' value while final keeps its sign. For example, -250
                                            ' gives final -250 and balance 250. The insert branch
                                            ' writes the signed value to balance.
                                            Cmd.Parameters.AddWithValue("@balance", Math.Abs(OutStandingAmount))
                                        Else
                                            Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                            Cmd.Parameters.AddWithValue("@balance", Math.Abs(Dr("final")))
                                        End If
                                    End If

                                End If
                            End If
                            ' acgroup receives the whole ordno value, not only the first character
                            ' tested above.
                            Cmd.Parameters.AddWithValue("@acgroup", drLed("ordno"))
                            Cmd.Parameters.AddWithValue("@duedays", Dr("duedays"))
                            ' A nonzero duedays moves the due date that many days from the voucher
                            ' date, so 30 gives date plus 30 days. Zero keeps the voucher date
                            ' itself.
                            Cmd.Parameters.AddWithValue("@duedate", IIf(Dr("duedays") <> 0, DateAdd(DateInterval.Day, Dr("duedays"), Dr("date")), Dr("date")))
                            ' pdless and itemope are written as 0 on every update.
                            Cmd.Parameters.AddWithValue("@pdless", 0)
                            Cmd.Parameters.AddWithValue("@mr", Dr("mr"))
                            Cmd.Parameters.AddWithValue("@rout", Dr("rout"))
                            Cmd.Parameters.AddWithValue("@area", Dr("area"))
                            ' itemiss is the sum of the two discount columns, so itemdis 50 and
                            ' discount 20 store 70.
                            Cmd.Parameters.AddWithValue("@itemiss", Dr("itemdis") + Dr("discount"))
                            Cmd.Parameters.AddWithValue("@itemope", 0)
                            Cmd.Parameters.AddWithValue("@readydate", Dr("date"))
                            ' syncs is reset to "N" on every write to pendings and pend.
                            Cmd.Parameters.AddWithValue("@syncs", "N")
                            Cmd.Parameters.AddWithValue("@gene1", Dr("gene1"))
                            ' The remark column takes the order number when the
                            ' OrderNoInOutstanding setting is "Y", and remark1 otherwise.
                            If Setting.OrderNoInOutstanding = "Y" Then
                                Cmd.Parameters.AddWithValue("@remark", Dr("orn"))
                            Else
                                Cmd.Parameters.AddWithValue("@remark", Dr("remark1"))
                            End If
                            ' The pendings row is rewritten before pend, and the balance step
                            ' further down overwrites the balance written here when adjustments
                            ' exist.
                            MainCon.Open()
                            Cmd.ExecuteNonQuery()
                            MainCon.Close()

                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' The pend update mirrors the amount rule above but writes only final,
                            ' with no invtype or balance. Its eleven placeholders follow the
                            ' AddWithValue order.
                            Cmd.CommandText = "update pend set ord=?,ddate=?,vcn=?,final=?,duedays=?,type=?,mr=?,rout=?,area=?,syncs=?,gene1=? where voucher=" & Voucher
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Cmd.Parameters.AddWithValue("@ddate", Dr("date"))
                            Cmd.Parameters.AddWithValue("@vcn", Dr("vcn"))
                            ' This is the same sign split as the pendings update, so the two
                            ' tables store the same signed amount for the voucher.
                            If Dr("type") = "S" Or Dr("type") = "R" Or Dr("type") = "W" Or Dr("type") = "O" Or Dr("type") = "DS" Or Dr("type") = "CS" Then
                                If Dr("type") = "S" Or Dr("type") = "O" Or Dr("type") = "DS" Then
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                    End If
                                Else
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                    End If

                                End If
                            Else

                                ' The same P/C/CP negation and B/Q/DP sign-keeping apply here,
                                ' without the Math.Abs used for the pendings balance.
                                If Dr("type") = "P" Or Dr("type") = "B" Or Dr("type") = "Q" Or Dr("type") = "C" Or Dr("type") = "DP" Or Dr("type") = "CP" Then
                                    If Dr("type") = "P" Or Dr("type") = "C" Or Dr("type") = "CP" Then
                                        If OutStandingAmount <> 0 Then
                                            Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                        Else
                                            Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                        End If
                                    Else
                                        If OutStandingAmount <> 0 Then
                                            Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                        Else
                                            Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                        End If
                                    End If
                                End If
                            End If
                            Cmd.Parameters.AddWithValue("@duedays", Dr("duedays"))
                            ' Every pend row matching the voucher is set to type 'N'. The
                            ' adjustment sum that follows counts only type 'A' rows, so these rows
                            ' are left out of it.
                            Cmd.Parameters.AddWithValue("@type", "N")
                            Cmd.Parameters.AddWithValue("@mr", Dr("mr"))
                            Cmd.Parameters.AddWithValue("@rout", Dr("rout"))
                            Cmd.Parameters.AddWithValue("@area", Dr("area"))
                            Cmd.Parameters.AddWithValue("@syncs", "N")
                            Cmd.Parameters.AddWithValue("@gene1", Dr("gene1"))
                            MainCon.Open()
                            Cmd.ExecuteNonQuery()
                            MainCon.Close()

                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' This sums the final of the type 'A' pend rows that are adjusted
                            ' against this voucher for this party. The filter names one
                            ' adjvoucher, so grouping by it returns at most one row, and no rows
                            ' when there are no adjustments.
                            Cmd.CommandText = "select sum(final) as total from pend where adjvoucher=" & Dr("voucher") & " and ord=? and type='A' group by adjvoucher"
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Da = New OleDbDataAdapter(Cmd)
                            Ds = New DataSet
                            MainCon.Open()
                            Da.Fill(Ds, "pend")
                            MainCon.Close()
                            If Ds.Tables("pend").Rows.Count > 0 Then
                                ' Because the query returns at most one row, the loop body runs
                                ' once or not at all.
                                For Each dr1 As DataRow In Ds.Tables("pend").Rows
                                    Cmd = New OleDbCommand()
                                    Cmd.Connection = MainCon
                                    ' The balance is rebased on the stored final, not on the old
                                    ' balance. A re-saved voucher with a changed amount therefore
                                    ' ends up as final net of all adjustments. The signed
                                    ' adjustment total is added, as in the insert path. For example, final
                                    ' 1000 with adjustments summing to -400 gives 1000 + (-400) =
                                    ' 600. With no type 'A' rows this never runs, and balance
                                    ' keeps the value written above.
                                    Cmd.CommandText = "update pendings set balance=(final)+(" & dr1("total") & ") where voucher=" & Dr("voucher")
                                    MainCon.Open()
                                    Cmd.ExecuteNonQuery()
                                    MainCon.Close()
                                Next
                            End If

                            ' Ledger_Outstanding_Update is called with the party code and an empty
                            ' string only after the update branch has finished its writes. The
                            ' insert branch does not call it.
                            Ledger_Outstanding_Update(Dr("codep"), "")
                        Catch ex As Exception
                            ' Close runs in case the exception left the connection open. The error
                            ' is not rethrown, so the worker completes normally after the form is
                            ' dismissed.
                            MainCon.Close()
                            ' The label "1" marks failures in the update branch, and "2" marks
                            ' failures in the insert branch.
                            ErrorInfoForm.lblLineNo.Text = "1"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Updting OutStanding"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    Else
                        Try
                            ' Appending String.Empty turns DBNull into "", and Val then gives 0.
                            ' For example, "45" reuses 45, while a blank value falls through to
                            ' GetVoucherNo_Pend.
                            If Val(Dr("svoucher") & String.Empty) > 0 Then
                                SVoucher = Val(Dr("svoucher") & String.Empty)
                            Else
                                ' A new number is drawn only when the row carries none, so
                                ' re-running the insert for a row with svoucher set reuses that
                                ' number.
                                SVoucher = GetVoucherNo_Pend()
                            End If
                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' Unlike the update, the insert also writes voucher, svoucher and
                            ' unid. Its twenty-two placeholders follow the AddWithValue order
                            ' below.
                            Cmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,syncs,gene1,remark,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Cmd.Parameters.AddWithValue("@ddate", Dr("date"))
                            Cmd.Parameters.AddWithValue("@vcn", Dr("vcn"))
                            If Dr("type") = "S" Or Dr("type") = "R" Or Dr("type") = "W" Or Dr("type") = "O" Or Dr("type") = "DS" Or Dr("type") = "CS" Then
                                Cmd.Parameters.AddWithValue("@invtype", IIf(Mid(drLed("ordno"), 1, 1) = "C", "I", ""))
                                If Dr("type") = "S" Or Dr("type") = "O" Or Dr("type") = "DS" Then
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final"))
                                    End If

                                Else
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final") * -1)
                                    End If

                                End If
                            Else
                                Cmd.Parameters.AddWithValue("@invtype", IIf(Mid(drLed("ordno"), 1, 1) = "D", "I", ""))
                                ' Here every type outside the sales group that is not P, C or CP
                                ' takes the sign-keeping branch. Balance is written equal to
                                ' final, with no absolute value.
                                If Dr("type") = "P" Or Dr("type") = "C" Or Dr("type") = "CP" Then
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final") * -1)
                                    End If


                                Else
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                        Cmd.Parameters.AddWithValue("@balance", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                        Cmd.Parameters.AddWithValue("@balance", Dr("final"))
                                    End If


                                End If
                            End If
                            Cmd.Parameters.AddWithValue("@acgroup", drLed("ordno"))
                            ' The voucher column is taken from the row. The existence check above
                            ' used the Voucher argument instead.
                            Cmd.Parameters.AddWithValue("@voucher", Dr("voucher"))
                            Cmd.Parameters.AddWithValue("@duedays", Dr("duedays"))
                            Cmd.Parameters.AddWithValue("@duedate", IIf(Dr("duedays") <> 0, DateAdd(DateInterval.Day, Dr("duedays"), Dr("date")), Dr("date")))
                            Cmd.Parameters.AddWithValue("@pdless", 0)
                            Cmd.Parameters.AddWithValue("@svoucher", SVoucher)
                            Cmd.Parameters.AddWithValue("@mr", Dr("mr"))
                            Cmd.Parameters.AddWithValue("@rout", Dr("rout"))
                            Cmd.Parameters.AddWithValue("@area", Dr("area"))
                            Cmd.Parameters.AddWithValue("@itemiss", Dr("itemdis") + Dr("discount"))
                            Cmd.Parameters.AddWithValue("@itemope", 0)
                            Cmd.Parameters.AddWithValue("@readydate", Dr("date"))
                            Cmd.Parameters.AddWithValue("@syncs", "N")
                            Cmd.Parameters.AddWithValue("@gene1", Dr("gene1"))
                            If Setting.OrderNoInOutstanding = "Y" Then
                                Cmd.Parameters.AddWithValue("@remark", Dr("orn"))
                            Else
                                Cmd.Parameters.AddWithValue("@remark", Dr("remark1"))
                            End If
                            ' unid is copied into both new rows, pendings and pend.
                            Cmd.Parameters.AddWithValue("@unid", Dr("unid"))
                            MainCon.Open()
                            Cmd.ExecuteNonQuery()
                            MainCon.Close()

                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' The new pend row has adjvoucher equal to its own voucher and type
                            ' 'N', so it is counted in the total computed next.
                            Cmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Cmd.Parameters.AddWithValue("@ddate", Dr("date"))
                            Cmd.Parameters.AddWithValue("@vcn", Dr("vcn"))
                            If Dr("type") = "S" Or Dr("type") = "R" Or Dr("type") = "W" Or Dr("type") = "O" Or Dr("type") = "DS" Or Dr("type") = "CS" Then
                                If Dr("type") = "S" Or Dr("type") = "O" Or Dr("type") = "DS" Then
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                    End If

                                Else
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                    End If
                                End If
                            Else
                                If Dr("type") = "P" Or Dr("type") = "C" Or Dr("type") = "CP" Then
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount * -1)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final") * -1)
                                    End If
                                Else
                                    If OutStandingAmount <> 0 Then
                                        Cmd.Parameters.AddWithValue("@final", OutStandingAmount)
                                    Else
                                        Cmd.Parameters.AddWithValue("@final", Dr("final"))
                                    End If

                                End If
                            End If
                            Cmd.Parameters.AddWithValue("@voucher", Dr("voucher"))
                            Cmd.Parameters.AddWithValue("@duedays", Dr("duedays"))
                            Cmd.Parameters.AddWithValue("@adjvoucher", Dr("voucher"))
                            Cmd.Parameters.AddWithValue("@type", "N")
                            Cmd.Parameters.AddWithValue("@svoucher", SVoucher)
                            Cmd.Parameters.AddWithValue("@mr", Dr("mr"))
                            Cmd.Parameters.AddWithValue("@rout", Dr("rout"))
                            Cmd.Parameters.AddWithValue("@area", Dr("area"))
                            Cmd.Parameters.AddWithValue("@syncs", "N")
                            Cmd.Parameters.AddWithValue("@gene1", Dr("gene1"))
                            Cmd.Parameters.AddWithValue("@unid", Dr("unid"))
                            MainCon.Open()
                            Cmd.ExecuteNonQuery()
                            MainCon.Close()

                            Cmd = New OleDbCommand()
                            Cmd.Connection = MainCon
                            ' Unlike the update branch, this sum does not filter on type. It
                            ' includes the 'N' row just inserted plus any 'A' rows for the voucher
                            ' and party. For example, 1000 plus adjustments of -400 gives 600;
                            ' with only the new row, balance equals final.
                            Cmd.CommandText = "select sum(final) as total from pend where adjvoucher=" & Dr("voucher") & " and ord=? group by ord"
                            Cmd.Parameters.AddWithValue("@ord", Dr("codep"))
                            Da = New OleDbDataAdapter(Cmd)
                            Ds = New DataSet
                            MainCon.Open()
                            Da.Fill(Ds, "pend")
                            MainCon.Close()
                            If Ds.Tables("pend").Rows.Count > 0 Then
                                For Each dr1 As DataRow In Ds.Tables("pend").Rows
                                    Cmd = New OleDbCommand()
                                    Cmd.Connection = MainCon
                                    ' The summed total replaces the balance written by the insert,
                                    ' leaving pendings.balance net of adjustments.
                                    Cmd.CommandText = "update pendings set balance=" & dr1("total") & " where voucher=" & Dr("voucher")
                                    MainCon.Open()
                                    Cmd.ExecuteNonQuery()
                                    MainCon.Close()
                                Next
                            End If
                        Catch ex As Exception
                            ' Close runs in case the failure left the connection open. The form
                            ' shows label "2", and the exception is not rethrown.
                            MainCon.Close()
                            ErrorInfoForm.lblLineNo.Text = "2"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating OutStanding"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    End If
                Else
                    ' For a ref "O" ledger, only pendings rows for the voucher are removed; pend
                    ' is not touched. Exit Sub ends the job here.
                    Cmd = New OleDbCommand()
                    Cmd.Connection = MainCon
                    Cmd.CommandText = "DELETE from pendings where voucher=" & Voucher
                    MainCon.Open()
                    Cmd.ExecuteNonQuery()
                    MainCon.Close()
                    Exit Sub
                End If
            Else
                ' A party code not found in ledgername removes the voucher's pendings rows in the
                ' same way.
                Cmd = New OleDbCommand()
                Cmd.Connection = MainCon
                Cmd.CommandText = "DELETE from pendings where voucher=" & Voucher
                MainCon.Open()
                Cmd.ExecuteNonQuery()
                MainCon.Close()
                Exit Sub
            End If
        Else
            ' A voucher whose final is zero keeps no outstanding, so any earlier pendings rows for
            ' it are removed.
            Cmd = New OleDbCommand()
            Cmd.Connection = MainCon
            Cmd.CommandText = "DELETE from pendings where voucher=" & Voucher
            MainCon.Open()
            Cmd.ExecuteNonQuery()
            MainCon.Close()
            Exit Sub
        End If
    End Sub

End Module
