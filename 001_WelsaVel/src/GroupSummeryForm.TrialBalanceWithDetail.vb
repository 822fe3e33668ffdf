' Builds a detailed trial balance in the DGV_Trial grid by walking each account group's ledgers
' and nested subgroups from the database, and handles keys for DGV_Trial and the drill-down grid
' DGV. The builder writes "groups" or "led" into each row's typ cell and a group ordno or ledger
' id into its ordno cell; the key handlers read these back to decide what Enter does. Both
' handlers use ordnoArrayGS, indexed by arrnoGS, as a stack of group ordnos: Enter on a group
' pushes and reloads through load_accountGroupList, and Esc pops. F4 flips the shared ALTkey flag
' between this detailed view and the plain group summary.
Imports System.Data.OleDb
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits rows depth-first, so every group is followed by its own ledgers and then its
    ''' subgroups, each deeper level indented further. One connection stays open for the whole walk,
    ''' and the acgroup tables for the levels still being walked are kept in ds.
    ''' </summary>
    Sub TrialBalance_WithDetail()
        myPos = "groupdetail"
        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim sql As String = String.Empty
        ' str and chk form a stack indexed by i: str(level) holds the ordno of the group open at
        ' that level, and chk(level) records whether that level's subgroup table has been loaded
        ' into ds. Indices 0 to 100 are available.
        Dim str(100) As String
        Dim i As Integer
        Dim chk(100) As Boolean
        i = 0
        ' str(0) stays empty and acts as the bottom marker; the walk for one top group ends when i
        ' pops back to 0.
        str(i) = String.Empty
        DGV_Trial.Rows.Clear()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        ' Top-level groups come from the in-memory dtGroup in parnam order, while their ledgers
        ' and subgroups are read from the database.
        For Each dr As DataRow In dtGroup.Select("", "parnam")
            DGV_Trial.Rows.Add()
            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("glname").Value = dr.Item("parnam")
            ' A balance fills the debit cell only when baltype is "Dr" and the balance is not
            ' zero; otherwise the cell shows "-". With Setting.Deci = 2 the format is "0.00", so
            ' 1234.5 shows as "1234.50".
            If dr.Item("baltype") = "Dr" And dr.Item("balance") <> 0 Then
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = Format(dr.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = "-"
            End If
            If dr.Item("baltype") = "Cr" And dr.Item("balance") <> 0 Then
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = Format(dr.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = "-"
            End If

            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("typ").Value = "groups"
            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("ordno").Value = dr.Item("ordno")
            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)

            ' The top group becomes level 1 of the stack; ds is renewed so no subgroup tables from
            ' the previous top group are left over.
            i += 1
            str(i) = dr.Item("ordno")
            chk(i) = False
            ds = New DataSet
            ' Both queries select rows whose ordno equals the parameter; the non-server form uses
            ' StrComp with binary comparison, so the match is case-sensitive there.
            If DataFrom = "server" Then
                sql = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 order by lname"
            Else
                sql = "select * from ledgername where strcomp(ordno,?,0)=0 order by lname"
            End If
            da = New OleDbDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("?", str(i))
            Dim dsLed As New DataSet
            da.Fill(dsLed, "led")
            ' Ledgers directly under the top group are indented by one space and use the same
            ' Dr/Cr rule as groups.
            For Each drc As DataRow In dsLed.Tables("led").Rows
                DGV_Trial.Rows.Add()
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("glname").Value = " " & drc.Item("lname")
                If drc.Item("baltype") = "Dr" And drc.Item("balance") <> 0 Then
                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = Format(drc.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = "-"
                End If
                If drc.Item("baltype") = "Cr" And drc.Item("balance") <> 0 Then
                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = Format(drc.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = "-"
                End If

                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("typ").Value = "led"
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("ordno").Value = drc.Item("id")
                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Italic)
            Next

            ' Each pass looks at the group on top of the stack: it prints its first
            ' not-yet-printed subgroup and pushes it, or, when none is left, drops that level's
            ' table and pops. The loop ends when the stack is back at str(0).
            Do
                If DataFrom = "server" Then
                    sql = "select *,'NO' AS PRN from acgroup where (case when [group]=? then 0 else 1 end)=0 "
                Else
                    sql = "select *,'NO' AS PRN from acgroup where strcomp([group],?,0)=0 "
                End If
                da = New OleDbDataAdapter(sql, cn)
                da.SelectCommand.Parameters.AddWithValue("?", str(i))
                ' The table "ac" & i does not exist the first time a level is visited, so reading
                ' it throws and the Catch does the fill. On a revisit the existing table is kept,
                ' because its PRN marks record which subgroups were already printed.
                Try
                    If ds.Tables("ac" & i).Rows.Count = 0 Then
                        da.Fill(ds, "ac" & i)
                        chk(i) = True
                    End If
                Catch ex As Exception
                    da.Fill(ds, "ac" & i)
                    chk(i) = True
                End Try

                ' An empty result means the group has no subgroups, so the level is popped
                ' straight away.
                If ds.Tables("ac" & i).Rows.Count > 0 Then
                    For Each drr As DataRow In ds.Tables("ac" & i).Rows
                        If drr.Item("prn") = "NO" Then
                            DGV_Trial.Rows.Add()
                            ' Subgroups found while level i is on top are indented by i * 2
                            ' spaces: those under a top group (i = 1) get 2 spaces, and those one
                            ' level deeper get 4.
                            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("glname").Value = Space(i * 2) & drr.Item("parnam")
                            If drr.Item("baltype") = "Dr" And drr.Item("balance") <> 0 Then
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = Format(drr.Item("balance"), "0." & New String("0", Setting.Deci))
                            Else
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = "-"
                            End If
                            If drr.Item("baltype") = "Cr" And drr.Item("balance") <> 0 Then
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = Format(drr.Item("balance"), "0." & New String("0", Setting.Deci))
                            Else
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = "-"
                            End If
                            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("typ").Value = "groups"
                            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("ordno").Value = drr.Item("ordno")
                            DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)

                            ' Marking the row PRINT makes later passes over this table skip it,
                            ' and the subgroup becomes the new top of the stack with its own table
                            ' not yet loaded.
                            drr.Item("prn") = "PRINT"
                            i += 1
                            str(i) = drr.Item("ordno")
                            chk(i) = False
                            If DataFrom = "server" Then
                                sql = "select * from ledgername where (case when ordno=? then 0 else 1 end)=0 order by lname"
                            Else
                                sql = "select * from ledgername where strcomp(ordno,?,0)=0 order by lname"
                            End If
                            da = New OleDbDataAdapter(sql, cn)
                            da.SelectCommand.Parameters.AddWithValue("?", str(i))
                            dsLed = New DataSet
                            da.Fill(dsLed, "led")
                            For Each drc As DataRow In dsLed.Tables("led").Rows
                                DGV_Trial.Rows.Add()
                                ' Ledgers of the new subgroup sit 4 spaces past the subgroup name:
                                ' with i = 2 the subgroup has 2 spaces and its ledgers 2 * 2 + 4 =
                                ' 8.
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("glname").Value = Space(i * 2 + 4) & drc.Item("lname")
                                If drc.Item("baltype") = "Dr" And drc.Item("balance") <> 0 Then
                                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = Format(drc.Item("balance"), "0." & New String("0", Setting.Deci))
                                Else
                                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("debit").Value = "-"
                                End If
                                If drc.Item("baltype") = "Cr" And drc.Item("balance") <> 0 Then
                                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = Format(drc.Item("balance"), "0." & New String("0", Setting.Deci))
                                Else
                                    DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("credit").Value = "-"
                                End If
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("typ").Value = "led"
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).Cells("ordno").Value = drc.Item("id")
                                DGV_Trial.Rows(DGV_Trial.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                            Next
                            ' Only one subgroup is printed per pass, so the walk descends into it
                            ' before any of its siblings.
                            Exit For
                        End If
                    Next
                    ' chk(i) is False right after a push, so the new level is kept; it is True
                    ' only when no unprinted subgroup was found at the level just scanned, which
                    ' is then discarded.
                    If chk(i) = True Then
                        ds.Tables.Remove("ac" & i)
                        i -= 1
                    End If
                Else
                    If chk(i) = True Then
                        ds.Tables.Remove("ac" & i)
                        i -= 1
                    End If
                End If
            Loop Until str(i) = String.Empty
        Next
        Finally
            ' The connection is closed even if a query or fill fails partway through.
            cn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Shared by both grids: the focused grid shows the selected-row colours and the unfocused one
    ''' shows the base colours.
    ''' </summary>
    Private Sub DGv_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV_Trial.Enter, DGV.Enter
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
    End Sub

    Private Sub DGv_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV_Trial.Leave, DGV.Leave
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub

    Private Sub DGV_Trial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_Trial.KeyDown
        Dim k As Short = e.KeyCode
        ' Any failing statement stops the handler and its error is shown to the user.
        On Error GoTo KeyError
        Dim chk As Integer = 0
        ' Up, Down, PageDown, PageUp, Home and End leave the handler before e.Handled is set, so
        ' the grid's normal navigation still applies.
        If k = 38 Or k = 40 Or k = 34 Or k = 33 Or k = 36 Or k = 35 Then Exit Sub
        ' lindex is taken from DGV, not DGV_Trial.
        If DGV.CurrentRow IsNot Nothing Then lindex = DGV.CurrentRow.Index
        If k = 27 Then
            ' Esc closes this form only when the bottom of the group stack holds "groupsummery",
            ' then re-enables and focuses the main form.
            If ordnoArrayGS(arrnoGS) = "groupsummery" Then
                newGroupSummeryForm(gsInd).Close()
                gsInd -= 1
                loadframe()
                WelsaVel.mainform.Enabled = True
                WelsaVel.mainform.Activate()
                WelsaVel.mainform.Buttons.Button0.Focus()
            End If
        ElseIf k = 13 Then
            ' Enter on a group row pushes its ordno and loads its contents into DGV; if DGV ends
            ' up empty, the push is undone and the summary grid is shown again.
            If DGV_Trial.Item("typ", DGV_Trial.CurrentRow.Index).Value = "groups" Then
                arrnoGS += 1
                ordnoArrayGS(arrnoGS) = DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value
                load_accountGroupList()
                If DGV.Rows.Count = 0 Then
                    MsgBox("Subgroup and Ledgers not found")
                    arrnoGS -= 1
                    Load_GroupSummery()
                    DGV_Trial.Visible = True
                    DGV_Trial.Focus()
                Else
                    DGV_Trial.Visible = False
                    DGV.Visible = True
                    DGV.Focus()
                End If
            Else
                ' Enter on a ledger row stores its id from the ordno cell and disables the grid
                ' before period selection is shown.
                Single_ledgerid = DGV_Trial.Item("ordno", DGV_Trial.CurrentRow.Index).Value
                DGV_Trial.Enabled = False
                Shadow("select")
                txtDateFrom.Focus()
            End If
        End If

        ' F4 switches between the detailed tree (ALTkey = 1) and the group summary (ALTkey = 0).
        If e.KeyCode = Windows.Forms.Keys.F4 Then
            If ALTkey = 0 Then
                ALTkey = 1
                TrialBalance_WithDetail()
            Else
                ALTkey = 0
                Load_GroupSummery()
            End If
            DGV_Trial.Focus()

        Else
            ' Every other key, Enter and Esc included, is marked handled so the grid does not act
            ' on it as well.
            e.Handled = True
        End If
        Exit Sub
KeyError:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim k As Short = e.KeyCode
        On Error GoTo KeyError
        Dim debit As String = String.Empty
        Dim myds As New DataSet
        Dim chk As Integer = 0
        ' JetLoad_KeyDown is given every key, including the navigation keys that leave this
        ' handler on the next line.
        JetLoad_KeyDown(k, sender, Me)
        If k = 38 Or k = 40 Or k = 34 Or k = 33 Or k = 36 Or k = 35 Then Exit Sub
        If DGV.Rows.Count > 0 Then lindex = DGV.CurrentRow.Index
        If k = 27 Then
            ' Esc pops one group level; at level 0 the drill-down grid is hidden and the summary
            ' grid shown, otherwise the parent group's list is reloaded.
            arrnoGS -= 1
            If arrnoGS = 0 Then
                Load_GroupSummery()
                DGV.Visible = False
                DGV_Trial.Visible = True
                DGV_Trial.Focus()
            Else
                load_accountGroupList()
                DGV.Focus()
            End If
        ElseIf k = 13 Then
            If DGV.Item("typ", DGV.CurrentRow.Index).Value = "groups" Then
                arrnoGS += 1
                ordnoArrayGS(arrnoGS) = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                load_accountGroupList()
                If DGV.Rows.Count > 0 Then
                    DGV.Focus()
                Else
                    MsgBox("Subgroup and Ledgers not found")
                    ' When the chosen group has no contents, the push is undone, the parent list
                    ' is reloaded and the cursor returns to the row saved in lindex.
                    arrnoGS -= 1
                    load_accountGroupList()
                    DGV.CurrentCell = DGV.Rows(lindex).Cells("glname")
                    DGV.Focus()
                End If
            Else
                ' A row with an empty name cannot be opened, so the user is told to choose a
                ' record.
                If DGV.Item("glname", DGV.CurrentRow.Index).Value = "" Then
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                Else
                    Single_ledgerid = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                    ' This form is disabled while a new period selection form for the chosen
                    ' ledger is created on the spIndex stack, with a shadow form aligned to it.
                    Me.Enabled = False
                    spIndex += 1
                    newSelectPeriodForm(spIndex) = New Selectperiodform
                    newSelectPeriodForm(spIndex).myWork = "ledger"
                    newSelectPeriodForm(spIndex).meCallFrom = Me
                    newSelectPeriodForm(spIndex).meFocusTo = DGV
                    newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                    newSelectPeriodForm(spIndex).myLedgerLoadAs = "GroupSummeryForm"
                    IndexShadow += 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                    ' The period starts at the financial year start and ends at the last
                    ' accounting transaction date, both formatted as day-month-year before
                    ' Check_Dates runs.
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).Check_Dates()
                End If
            End If
        End If
        ' All keys that get this far are marked handled, whatever else they triggered.
        e.Handled = True

        ' F4 rebuilds the detailed tree in DGV_Trial or reloads the current group list in DGV,
        ' depending on ALTkey, then focuses DGV.
        If e.KeyCode = Windows.Forms.Keys.F4 Then
            If ALTkey = 0 Then
                ALTkey = 1
                TrialBalance_WithDetail()
            Else
                ALTkey = 0
                load_accountGroupList()
            End If
            DGV.Focus()
        End If
        Exit Sub
KeyError:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

End Class
