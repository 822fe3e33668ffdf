' Fills a trial-balance grid with account groups and, optionally, their ledgers and nested
' subgroups, then shows debit and credit totals and any opening-balance difference.
' TrialBalance_WithDetail writes one bold row per top-level group from an in-memory table. When
' altKeys is 1 or more, it queries that group's ledgers and walks its subgroup tree depth-first
' over one open OleDb connection. The walk keeps a hand-made stack of group codes, one DataSet
' table per depth, and a PRN column that records which children have already been written. Hidden
' cells on each row store its depth, its parent and top-level codes, and the raw amounts.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Text.RegularExpressions
Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' altKeys 0 shows top-level groups only. 1 also shows the ledgers of each top-level group and
    ''' every nested subgroup. 2 also lists the ledgers under each nested subgroup. The form stays
    ''' disabled until the last line re-enables it.
    ''' </summary>
    Public Sub TrialBalance_WithDetail(ByVal altKeys As Integer, ByVal _DGV As DataGridView)
        Dim Credit As Double = 0
        Dim Debit As Double = 0
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Loading Trial Balance"
        pleasewaitform.lblMsg2.Text = "With Level " & altKeys
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        Dim cmdnewled As New OleDbDataAdapter
        Dim dsnewled As New DataSet
        Dim cmd As String = String.Empty
        ' array is a stack of group codes indexed by depth. Index 0 stays empty and acts as the
        ' sentinel that ends the Do loop. openArr(i) becomes True once depth i's child groups have
        ' been loaded, which marks that depth as ready to pop. Nesting can go at most 100 levels
        ' deep.
        Dim array(100) As String, openArr(100) As Boolean
        Dim arrYes As Integer = 0
        array(arrYes) = ""
        _DGV.Rows.Clear()
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Minimum = 0
        Dim count As Integer = 0
        Dim eno As Double = 0.0
        Dim ensp As Double = 0.0
        Dim cseno As String = String.Empty, prnWhere As String = String.Empty
        ' Under the "trailbalance" root the filter stays empty, so every row of dtGroupDetail is
        ' listed. Otherwise only dtAcGroup rows whose [group] equals the current drill-down code
        ' are listed.
        If ordnoArrayTB(arrnoTB) <> "trailbalance" Then prnWhere = "[group]='" & ordnoArrayTB(arrnoTB) & "' " : dtGroupDetail = dtAcGroup
        pleasewaitform.pgBar.Maximum = dtGroupDetail.Rows.Count
        ' The connection opens before the Try, so the Finally closes it even if a query inside the
        ' loop throws.
        Dim con As New OleDbConnection : con.ConnectionString = connectionString : con.Open()
        Try
        For Each dr As DataRow In dtGroupDetail.Select(prnWhere, "parnam")
            ' Only top-level group balances feed the totals; nested groups and ledgers never add
            ' to Debit or Credit. Rows whose baltype is neither Dr nor Cr are counted in neither.
            If dr("baltype") = "Dr" Then Debit += dr("balance") Else If dr("baltype") = "Cr" Then Credit += dr("balance")
            _DGV.Rows.Add() : _DGV.Rows(_DGV.Rows.Count - 1).Cells("glname").Value = dr("parnam") & IIf(dr("ordno") = "C5", "  (Opening Stock)", "")
            ' With Setting.Deci = 2 the format string is "0.00", so 1234.5 shows as "1234.50". A
            ' zero balance or the other side's type shows "-".
            If dr("baltype") = "Dr" And dr("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = Format(dr("balance"), "0." & New String("0", Setting.Deci)) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = "-"
            If dr("baltype") = "Cr" And dr("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = Format(dr("balance"), "0." & New String("0", Setting.Deci)) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = "-"
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("typ").Value = "groups" : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
            _DGV.Rows(_DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
            eno = _DGV.Rows.Count - 1
            cseno = dr("ordno")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("eno").Value = dr("ordno")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("canExpanded").Value = "YES"
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("expanded").Value = "NO"
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("seno").Value = dr("ordno")
            ' oind holds the row's depth. Top-level rows get 0, because arrYes is back at 0 at the
            ' start of every iteration.
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("oind").Value = arrYes
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("Oope").Value = dr("opning")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("OopType").Value = dr("optype")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("Odebit").Value = dr("debit")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("Ocredit").Value = dr("credit")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("Obal").Value = dr("balance")
            _DGV.Rows(_DGV.Rows.Count - 1).Cells("ObalType").Value = dr("baltype")
            ' Pushes this group's code at depth 1. A fresh dsnewled per group means no cached "ac"
            ' tables carry over from the previous group.
            arrYes += 1 : array(arrYes) = dr("ordno") : openArr(arrYes) = False : dsnewled = New DataSet
            Dim ledgerADS As New DataSet
            If altKeys >= 1 Then
                _DGV.Rows(eno).Cells("expanded").Value = "YES"
                ' The server path matches ordno with a CASE expression. The other path uses
                ' StrComp with compare mode 0, a binary and therefore case-sensitive match. Either
                ' way, txtFiltBal "YES" drops ledgers without a positive balance.
                If DataFrom = "server" Then cmd = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname" Else cmd = "select * from ledgername where strcomp(ordno,?,0)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname"
                cmdnewled = New OleDbDataAdapter(cmd, con)
                ' If(..., "") turns a Nothing stack entry into an empty string, so the parameter
                ' is never null.
                cmdnewled.SelectCommand.Parameters.AddWithValue("?", If(array(arrYes), ""))
                ledgerADS = New DataSet : cmdnewled.Fill(ledgerADS, "led")
                For Each drLed As DataRow In ledgerADS.Tables("led").Rows
                    _DGV.Rows.Add()
                    ' arrYes is 1 here, so ledgers are indented two spaces. The city is appended
                    ' in parentheses only when it is not blank after trimming.
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("glname").Value = Space(arrYes * 2) & drLed("Lname") & IIf(Trim(drLed("city") & String.Empty).Length > 0, " (" & drLed("city") & ")", "") : If drLed("baltype") = "Dr" And drLed("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = Format(drLed("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = "-"
                    If drLed("baltype") = "Cr" And drLed("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = Format(drLed("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = "-"
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("typ").Value = "led" : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ordno").Value = drLed("id")
                    _DGV.Rows(_DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                    ensp = _DGV.Rows.Count - 1
                    ' Ledger rows point eno and seno at the top-level group's code and are marked
                    ' as not expandable.
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("eno").Value = cseno : _DGV.Rows(_DGV.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("expanded").Value = "NO"
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("seno").Value = cseno : _DGV.Rows(_DGV.Rows.Count - 1).Cells("oind").Value = arrYes : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Oope").Value = drLed("opening")
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("OopType").Value = drLed("optype") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Odebit").Value = drLed("debit") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Ocredit").Value = drLed("credit")
                    _DGV.Rows(_DGV.Rows.Count - 1).Cells("Obal").Value = drLed("balance") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ObalType").Value = drLed("baltype")
                Next
                ' Depth-first walk: each pass looks at the group on top of the stack. It writes
                ' that group's first child not yet printed and pushes that child; when no child is
                ' left, it pops. The loop ends when the pop reaches the empty sentinel at index 0.
                Do
                    If DataFrom = "server" Then cmd = "select *,'NO' AS PRN from acgroup where (case when [group]=? then 0 else 1 end)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " Order by parnam " Else cmd = "select *,'NO' AS PRN from acgroup where strcomp([group],?,0)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by parnam "
                    cmdnewled = New OleDbDataAdapter(cmd, con)
                    cmdnewled.SelectCommand.Parameters.AddWithValue("?", If(array(arrYes), ""))
                    ' Tables(name) returns Nothing when no table of that name exists, so on a
                    ' level's first visit this line throws and the Catch does the fill. An already
                    ' loaded level with rows is not re-queried, so its PRINT marks survive while
                    ' its children are walked.
                    Try : If dsnewled.Tables("ac" & arrYes).Rows.Count = 0 Then cmdnewled.Fill(dsnewled, "ac" & arrYes) : openArr(arrYes) = True
                    Catch ex As Exception
                        ' If the fill fails here, the error is swallowed and openArr for this
                        ' depth stays unchanged.
                        Try : cmdnewled.Fill(dsnewled, "ac" & arrYes) : openArr(arrYes) = True : Catch ex2 As Exception : End Try
                    End Try
                    If dsnewled.Tables("ac" & arrYes).Rows.Count > 0 Then
                        For Each drGrp As DataRow In dsnewled.Tables("ac" & arrYes).Rows
                            If drGrp("prn") = "NO" Then
                                _DGV.Rows.Add() : _DGV.Rows(_DGV.Rows.Count - 1).Cells("glname").Value = Space(arrYes * 2) & drGrp("parnam")
                                If drGrp("baltype") = "Dr" And drGrp("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = Format(drGrp("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = "-"
                                If drGrp("baltype") = "Cr" And drGrp("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = Format(drGrp("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = "-"
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("typ").Value = "groups" : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ordno").Value = drGrp("ordno")
                                _DGV.Rows(_DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Regular) : ensp = _DGV.Rows.Count - 1
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("eno").Value = drGrp("ordno") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("canExpanded").Value = "YES"
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("expanded").Value = "NO"
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("seno").Value = cseno : _DGV.Rows(_DGV.Rows.Count - 1).Cells("oind").Value = arrYes : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Oope").Value = drGrp("opning")
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("OopType").Value = drGrp("optype") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Odebit").Value = drGrp("debit") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Ocredit").Value = drGrp("credit")
                                ' Marking the row PRINT means that when the walk returns to this
                                ' depth it moves on to the next sibling instead of repeating this
                                ' one.
                                _DGV.Rows(_DGV.Rows.Count - 1).Cells("Obal").Value = drGrp("balance") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ObalType").Value = drGrp("baltype") : drGrp("prn") = "PRINT"
                                arrYes += 1 : array(arrYes) = drGrp("ordno") : openArr(arrYes) = False
                                ' Only altKeys 2 lists ledgers under nested subgroups, indented
                                ' two spaces deeper than the subgroup row itself.
                                If altKeys = 2 Then
                                    _DGV.Rows(ensp).Cells("expanded").Value = "YES"
                                    If DataFrom = "server" Then cmd = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname" Else cmd = "select * from ledgername where strcomp(ordno,?,0)=0 " & If(txtFiltBal.Text = "YES", " AND balance>0 ", "") & " order by lname"
                                    cmdnewled = New OleDbDataAdapter(cmd, con)
                                    cmdnewled.SelectCommand.Parameters.AddWithValue("?", If(array(arrYes), ""))
                                    ledgerADS = New DataSet : cmdnewled.Fill(ledgerADS, "led")
                                    For Each drl As DataRow In ledgerADS.Tables("led").Rows
                                        _DGV.Rows.Add()
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("glname").Value = Space(arrYes * 2 + 2) & drl("lname") & IIf(Trim(drl("city") & String.Empty).Length > 0, " (" & drl("city") & ")", "")
                                        If drl("baltype") = "Dr" And drl("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = Format(drl("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("debit").Value = "-"
                                        If drl("baltype") = "Cr" And drl("balance") <> 0 Then _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = Format(drl("balance"), "0." & New String("0", Setting.Deci)) & Space(arrYes * 2) Else _DGV.Rows(_DGV.Rows.Count - 1).Cells("credit").Value = "-"
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("typ").Value = "led" : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ordno").Value = drl("id")
                                        _DGV.Rows(_DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                                        ensp = _DGV.Rows.Count - 1
                                        ' Unlike the first-level ledger rows, these take the
                                        ' parent subgroup's code as eno and are flagged
                                        ' canExpanded "YES".
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("eno").Value = array(arrYes)
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("canExpanded").Value = "YES"
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("expanded").Value = "NO"
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("seno").Value = cseno : _DGV.Rows(_DGV.Rows.Count - 1).Cells("oind").Value = arrYes : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Oope").Value = drl("opening")
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("OopType").Value = drl("optype") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Odebit").Value = drl("debit") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("Ocredit").Value = drl("credit")
                                        _DGV.Rows(_DGV.Rows.Count - 1).Cells("Obal").Value = drl("balance") : _DGV.Rows(_DGV.Rows.Count - 1).Cells("ObalType").Value = drl("baltype")
                                    Next
                                End If
                                ' Leaves after one child so the next pass descends into it at
                                ' once, which places every subtree directly beneath its parent
                                ' row.
                                Exit For
                            End If
                        Next
                    End If
                    ' Example: group A has subgroup B, and B has none. At depth 1, A's children
                    ' [B] are loaded, B is written and pushed to depth 2. The next pass finds no
                    ' children for B, removes ac2 and pops to depth 1. The pass after that finds B
                    ' already PRINT, removes ac1 and pops to 0, where the empty sentinel stops the
                    ' loop.
                    If openArr(arrYes) = True Then dsnewled.Tables.Remove("ac" & arrYes) : arrYes -= 1
                Loop Until array(arrYes) = String.Empty
            Else
                arrYes -= 1
            End If
            ' The progress bar advances once per top-level group, matching the Maximum set from
            ' that group table's row count.
            count += 1 : pleasewaitform.pgBar.Value = count : pleasewaitform.Refresh() : pleasewaitform.pgBar.Refresh()
        Next
        Finally
            con.Close()
        End Try
        lblCreditTotal.Text = Format(Credit, "0." & New String("0", Setting.Deci)) : lblDebitTotal.Text = Format(Debit, "0." & New String("0", Setting.Deci))

        ' Shown only at the root level (arrnoTB = 0) with txtFiltOpe "YES". The difference is
        ' rounded to Setting.Deci first, so with Deci 2 a value of 0.004 rounds to 0 and hides the
        ' labels. A positive difference is placed at the debit panel's left edge and added to the
        ' credit total: Credit 1000 and difference 25.5 give "1025.50".
        If Math.Round(OpeningDiff, Setting.Deci) > 0 And txtFiltOpe.Text = "YES" And arrnoTB = 0 Then
            lblNetProfitLossAmt.Visible = True : lblNetProfitLossHed.Visible = True
            lblNetProfitLossAmt.Width = Me.Width - panelDebit.Left - 5 : lblNetProfitLossAmt.Left = panelDebit.Left : lblNetProfitLossAmt.Text = Format(Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))
            lblNetProfitLossHed.Left = panelCredit.Left - 400 : lblNetProfitLossHed.Width = 400 + (panelDebit.Left - panelCredit.Left) : lblNetProfitLossHed.Text = "Diffrence in Opening Balance "
            lblCreditTotal.Text = Format(Credit + OpeningDiff, "0." & New String("0", Setting.Deci))
        ElseIf Math.Round(OpeningDiff, Setting.Deci) < 0 And txtFiltOpe.Text = "YES" And arrnoTB = 0 Then
            lblNetProfitLossAmt.Visible = True : lblNetProfitLossHed.Visible = True
            lblNetProfitLossAmt.Width = panelDebit.Left - panelCredit.Left : lblNetProfitLossAmt.Left = panelCredit.Left : lblNetProfitLossAmt.Text = Format(Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))
            lblNetProfitLossHed.Left = panelCredit.Left - 400 : lblNetProfitLossHed.Width = 400 : lblNetProfitLossHed.Text = "Diffrence in Opening Balance "
            lblDebitTotal.Text = Format(Debit + Math.Abs(OpeningDiff), "0." & New String("0", Setting.Deci))
        Else
            lblNetProfitLossAmt.Visible = False : lblNetProfitLossHed.Visible = False
        End If
        ' Closes both wait windows, re-enables the form and clears the search label only after the
        ' grid and totals are complete.
        pleasewaitform.Close() : WaitShadow.Close() : Me.Enabled = True : lblSearch.Text = ""
    End Sub
End Class
