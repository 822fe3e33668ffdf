' Handles keyboard and focus events for the balance sheet's four grids: the vertical grid
' DGV_VERT, the side-by-side pair DGV_GP and DGV_GL, and the drill-down list DGV. Drilling down
' pushes the selected row's ordno onto ordnoArrayBS at index arrnoBS before load_accountGroupList
' refills DGV, and Escape pops it, returning to a top-level layout once arrnoBS is back to 0.
' ALTkey holds the detail level that F4 changes, meHV records whether the vertical (V) or
' horizontal (H) layout is active so Escape from DGV returns to the right one, and lindex keeps
' the row index from before a reload. Level and layout choices made on the top-level grids are
' saved with UpdateUserSetting.
Imports System.Runtime.ConstrainedExecution
Imports System.Security.Cryptography
Imports Belrivio
Imports WelsaVel.AI

Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gives the focused grid the highlight selection colours and writes its key hints to the main
    ''' window's status text; the Leave handler below restores the base colours, so only the grid
    ''' with focus shows a strong selection. For the top-level grids the F4 hint text changes with
    ''' ALTkey (0, 1, or anything else) to match the three-step cycle in the KeyDown handler.
    ''' </summary>
    Private Sub DGv_GP_Enter(sender As Object, e As EventArgs) Handles DGV.Enter, DGV_GP.Enter, DGV_GL.Enter,
        DGV_VERT.Enter
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
        If sender.Name = "DGV" Then
            MainMdi.ssCommand.Text = "Enter-Group Details          Ctrl+P-Print  OR  Export"
        Else
            MainMdi.ssCommand.Text = "Enter-Group Details          F3-Profit and Loss A/c          " & IIf(ALTkey = 0, "F4-Show All Groups", IIf(ALTkey = 1, "F4-Show All Groups+Ledgers", "F4-Main Groups Only")) & "          Ctrl+P-Print  OR  Export      <|> Arrow Keys Change Format"
        End If
    End Sub

    Private Sub DGv_GP_Leave(sender As Object, e As EventArgs) Handles DGV_VERT.Leave, DGV_GP.Leave, DGV_GL.Leave, DGV.Leave
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Shared KeyDown handler for the three top-level grids. JetLoad_KeyDown sees every key first;
    ''' then F3, Escape, Enter, F4, F10 and the Left/Right arrows are tested in that order, with F4
    ''' and F10 leaving early.
    ''' </summary>
    Private Sub DGV_vert_hori_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_VERT.KeyDown, DGV_GP.KeyDown, DGV_GL.KeyDown
        Dim k As Short
        k = e.KeyCode
        Dim dv As DataView = Nothing
        Dim i As Integer = 0
        ' Any runtime error from here on is skipped and execution carries on with the next
        ' statement, so a grid with no current row does not stop the handler.
        On Error Resume Next
        JetLoad_KeyDown(k, sender, Me)

        ' Navigation keys skip every command and only reach the boundary-sound check; e.Handled
        ' stays False for them, so the grid still moves the selection.
        If k = Keys.Up Or k = Keys.Down Or k = Keys.PageDown Or k = Keys.PageUp Or k = Keys.Home Or k = Keys.End Then
            GoTo EndOfTheProgram
        Else
            lindex = sender.CurrentRow.Index
        End If
        If k = Keys.F3 Then
            LoadProfitAndLoss()
        End If

        If k = Keys.Escape Then
            ' Escape closes this form only at the top level, when the entry at arrnoBS is
            ' "balancesheet"; bsInd is decremented after Close so it points at the previous slot
            ' in newBalanceSheetForm. When opened from ProfitLossForm, that form is re-enabled and
            ' its DGV_GP focused; otherwise loadframe runs and mainform is re-enabled with focus
            ' on Button0.
            If ordnoArrayBS(arrnoBS) = "balancesheet" Then
                If meLoadFrom = "ProfitLossForm" Then
                    newBalanceSheetForm(bsInd).Close()
                    bsInd = bsInd - 1
                    newProfitLossForm(plInd).Enabled = True
                    newProfitLossForm(plInd).DGV_GP.Focus()
                Else
                    newBalanceSheetForm(bsInd).Close()
                    bsInd = bsInd - 1
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If
        End If

        ' Enter drills in only for rows typed "maingroups" or "groups"; other rows do nothing
        ' here. An ordno of "I" opens Profit and Loss instead of a group list.
        If k = Keys.Enter AndAlso sender.CurrentRow IsNot Nothing Then
            If sender.Name = "DGV_VERT" Then
                If DGV_VERT.Item("typ", DGV_VERT.CurrentRow.Index).Value = "maingroups" Or
                    DGV_VERT.Item("typ", DGV_VERT.CurrentRow.Index).Value = "groups" Then
                    If DGV_VERT.Item("ordno", DGV_VERT.CurrentRow.Index).Value = "I" Then
                        LoadProfitAndLoss()
                    Else
                        ' Push the group's ordno, then fill DGV. If DGV comes back empty the push
                        ' is undone so arrnoBS still matches what is shown, for example 0 to 1 and
                        ' back to 0.
                        arrnoBS = arrnoBS + 1
                        ordnoArrayBS(arrnoBS) = DGV_VERT.Item("ordno", DGV_VERT.CurrentRow.Index).Value
                        myGroupName = Trim(DGV_VERT.Item("glname", DGV_VERT.CurrentRow.Index).Value)
                        load_accountGroupList()
                        If DGV.Rows.Count = 0 Then
                            MsgBox("Subgroup and Ledgers not found")
                            arrnoBS = arrnoBS - 1
                            ' After an empty drill from the vertical grid the top-level data is
                            ' rebuilt at the current level; ALTkey 1 and 2 are passed through
                            ' unchanged, and any other value is reset to 0 first.
                            If ALTkey = 1 Then
                                BalanceSheet_WithDetail_Level2(ALTkey)
                            ElseIf ALTkey = 2 Then
                                BalanceSheet_WithDetail_Level2(ALTkey)
                            Else
                                ALTkey = 0
                                BalanceSheet_WithDetail_Level2(ALTkey)
                            End If
                            DGV_VERT.Visible = True
                            DGV_VERT.Focus()
                        Else
                            ' On success the vertical panel is hidden and the group-ledger panel
                            ' with DGV takes its place and focus.
                            PanelVerticcle.Visible = False
                            PanelGroupsLedger.Visible = True
                            DGV.Visible = True
                            DGV.Focus()
                        End If
                    End If
                End If
            ElseIf sender.Name = "DGV_GP" Then
                ' Same drill-down for the horizontal grids, reading the title from the "name"
                ' column instead of "glname"; an empty result only pops the stack and keeps the
                ' horizontal panel showing.
                If DGV_GP.Item("typ", DGV_GP.CurrentRow.Index).Value = "maingroups" Or
                    DGV_GP.Item("typ", DGV_GP.CurrentRow.Index).Value = "groups" Then
                    If DGV_GP.Item("ordno", DGV_GP.CurrentRow.Index).Value = "I" Then
                        LoadProfitAndLoss()
                    Else
                        arrnoBS = arrnoBS + 1
                        ordnoArrayBS(arrnoBS) = DGV_GP.Item("ordno", DGV_GP.CurrentRow.Index).Value
                        myGroupName = Trim(DGV_GP.Item("name", DGV_GP.CurrentRow.Index).Value)
                        load_accountGroupList()
                        If DGV.Rows.Count = 0 Then
                            MsgBox("Subgroup and Ledgers not found")
                            arrnoBS = arrnoBS - 1
                        Else
                            PanelHorizontal.Visible = False
                            PanelGroupsLedger.Visible = True
                            DGV.Visible = True
                            DGV.Focus()
                        End If
                    End If
                End If
            ElseIf sender.Name = "DGV_GL" Then
                If DGV_GL.Item("typ", DGV_GL.CurrentRow.Index).Value = "maingroups" Or
                    DGV_GL.Item("typ", DGV_GL.CurrentRow.Index).Value = "groups" Then
                    If DGV_GL.Item("ordno", DGV_GL.CurrentRow.Index).Value = "I" Then
                        LoadProfitAndLoss()
                    Else
                        arrnoBS = arrnoBS + 1
                        ordnoArrayBS(arrnoBS) = DGV_GL.Item("ordno", DGV_GL.CurrentRow.Index).Value
                        myGroupName = Trim(DGV_GL.Item("name", DGV_GL.CurrentRow.Index).Value)
                        load_accountGroupList()
                        If DGV.Rows.Count = 0 Then
                            MsgBox("Subgroup and Ledgers not found")
                            arrnoBS = arrnoBS - 1
                        Else
                            PanelHorizontal.Visible = False
                            PanelGroupsLedger.Visible = True
                            DGV.Visible = True
                            DGV.Focus()
                        End If
                    End If
                End If
            End If
        End If


        ' F4 cycles the detail level 0 to 1 to 2 and back to 0. Each step rebuilds the level data
        ' and both layouts, saves the new level in user setting 21 and mirrors it in
        ' uset_BalanceSheetExpandLavel; Exit Sub then skips the arrow handling and the
        ' boundary-sound check.
        If e.KeyCode = Keys.F4 Then
            If ALTkey = 0 Then
                ALTkey = 1
                BalanceSheet_WithDetail_Level2(ALTkey)
                HORIZONTAL_BALANCESHEET()
                VERTICAL_BALACNESHEET()
                UpdateUserSetting(usid, "mf1", 21, 1, "1")
                uset_BalanceSheetExpandLavel = 1

            ElseIf ALTkey = 1 Then
                ALTkey = 2
                BalanceSheet_WithDetail_Level2(ALTkey)
                HORIZONTAL_BALANCESHEET()
                VERTICAL_BALACNESHEET()
                UpdateUserSetting(usid, "mf1", 21, 1, "2")
                uset_BalanceSheetExpandLavel = 2

            Else
                ALTkey = 0
                BalanceSheet_WithDetail_Level2(ALTkey)
                HORIZONTAL_BALANCESHEET()
                VERTICAL_BALACNESHEET()
                UpdateUserSetting(usid, "mf1", 21, 1, "0")
                uset_BalanceSheetExpandLavel = 0
            End If
            DGV_VERT.Focus()
            Exit Sub
        End If
        ' F10 calls MergeBalanceSheet, disables the vertical panel, shows the shadow and moves
        ' focus to txtFiltFrom.
        If e.KeyCode = Keys.F10 Then
            MergeBalanceSheet()
            PanelVerticcle.Enabled = False
            Shadow("value")
            txtFiltFrom.Focus()
            e.Handled = True
            Exit Sub
        End If
        ' From the vertical grid either arrow opens the horizontal pair, Right focusing DGV_GP and
        ' Left DGV_GL. In the pair, Right goes DGV_GP, DGV_GL, then vertical, and Left goes
        ' DGV_GL, DGV_GP, then vertical, skipping a side with no rows. Only a change of layout is
        ' saved to user setting 20 as "H" or "V"; moving between the two horizontal grids just
        ' sets meHV.
        If e.KeyCode = Keys.Right And sender.Name = "DGV_VERT" Then
            PanelVerticcle.Visible = False
            PanelHorizontal.Visible = True
            DGV_GP.Visible = True
            DGV_GL.Visible = True
            DGV_GP.Focus()
            meHV = "H"
            UpdateUserSetting(usid, "mf1", 20, 1, "H")
            uset_BalanceSheetStyle = "H"
        ElseIf e.KeyCode = Keys.Left And sender.Name = "DGV_VERT" Then
            PanelVerticcle.Visible = False
            PanelHorizontal.Visible = True
            DGV_GP.Visible = True
            DGV_GL.Visible = True
            DGV_GL.Focus()
            meHV = "H"
            UpdateUserSetting(usid, "mf1", 20, 1, "H")
            uset_BalanceSheetStyle = "H"
        ElseIf e.KeyCode = Keys.Right And sender.Name = "DGV_GP" Then
            If DGV_GL.Rows.Count > 0 Then
                DGV_GL.Focus()
                meHV = "H"
            Else
                PanelVerticcle.Visible = True
                PanelHorizontal.Visible = False
                DGV_VERT.Visible = True
                DGV_VERT.Focus()
                meHV = "V"
                UpdateUserSetting(usid, "mf1", 20, 1, "V")
                uset_BalanceSheetStyle = "V"
            End If
        ElseIf e.KeyCode = Keys.Right And sender.Name = "DGV_GL" Then
            PanelVerticcle.Visible = True
            PanelHorizontal.Visible = False
            DGV_VERT.Visible = True
            DGV_VERT.Focus()
            meHV = "V"
            UpdateUserSetting(usid, "mf1", 20, 1, "V")
            uset_BalanceSheetStyle = "V"
        ElseIf e.KeyCode = Keys.Left And sender.Name = "DGV_GP" Then
            PanelVerticcle.Visible = True
            PanelHorizontal.Visible = False
            DGV_VERT.Visible = True
            DGV_VERT.Focus()
            meHV = "V"
            UpdateUserSetting(usid, "mf1", 20, 1, "V")
            uset_BalanceSheetStyle = "V"
        ElseIf e.KeyCode = Keys.Left And sender.Name = "DGV_GL" Then
            If DGV_GP.Rows.Count > 0 Then
                DGV_GP.Focus()
                meHV = "H"
            Else
                PanelVerticcle.Visible = True
                PanelHorizontal.Visible = False
                DGV_VERT.Visible = True
                DGV_VERT.Focus()
                meHV = "V"
                UpdateUserSetting(usid, "mf1", 20, 1, "V")
                uset_BalanceSheetStyle = "V"
            End If
        End If
        ' Marks every non-navigation key that gets here as handled, so the grid does not also act
        ' on it, for example moving down a row on Enter.
        e.Handled = True

EndOfTheProgram:
        ' KeyDown fires before the grid moves, so these compare the row the cursor is on when the
        ' key is pressed: with 10 rows, Down on index 9 or Up on index 0 plays the last-record
        ' sound.
        If k = Keys.Down Then
            If sender.CurrentRow.Index = sender.Rows.Count - 1 Then
                Play_LastRecordSound()
            End If
        ElseIf k = Keys.Up Then
            If sender.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
    End Sub


    ''' <summary>
    ''' KeyDown for the drill-down list DGV: Escape steps back up one level, Enter opens a subgroup
    ''' or a ledger, and F4 toggles its own detail level.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim k As Short
        k = e.KeyCode
        Dim dv As DataView = Nothing
        Dim i As Integer = 0
        Dim st As String = ""
        Dim ds As New DataSet
        Dim z As Integer = 0
        On Error Resume Next
        JetLoad_KeyDown(k, sender, Me)
        If k = Keys.Up Or k = Keys.Down Or k = Keys.PageDown Or k = Keys.PageUp Or k = Keys.Home Or k = Keys.End Then
            GoTo CheckFunctionKeys
        Else
            ' lindex is saved before any reload so an empty drill-down can put the cursor back on
            ' the same row.
            If DGV.Rows.Count > 0 Then
                lindex = DGV.CurrentRow.Index

            End If


        End If

        ' Escape pops one level. At arrnoBS 0 the top-level data is rebuilt and the layout
        ' recorded in meHV is shown again: ALTkey 1 or 2 rebuilds with the detail level, otherwise
        ' Load_BalanceSheet runs. Above level 0, load_accountGroupList runs again with arrnoBS
        ' already pointing at the previous entry.
        If k = Keys.Escape Then
            If meHV = "H" Then
                arrnoBS = arrnoBS - 1
                If arrnoBS = 0 Then
                    If ALTkey = 1 Or ALTkey = 2 Then
                        HORIZONTAL_BALANCESHEET()
                        BalanceSheet_WithDetail_Level2(ALTkey)
                    Else
                        Load_BalanceSheet()
                    End If
                    PanelGroupsLedger.Visible = False
                    PanelVerticcle.Visible = False
                    PanelHorizontal.Visible = True
                    DGV_GP.Focus()
                Else
                    load_accountGroupList()
                    DGV.Focus()

                End If
            Else
                arrnoBS = arrnoBS - 1
                If arrnoBS = 0 Then
                    If ALTkey = 1 Or ALTkey = 2 Then
                        VERTICAL_BALACNESHEET()
                        BalanceSheet_WithDetail_Level2(ALTkey)
                    Else
                        Load_BalanceSheet()
                    End If
                    PanelGroupsLedger.Visible = False
                    PanelVerticcle.Visible = True
                    PanelHorizontal.Visible = False
                    DGV_VERT.Visible = True
                    DGV_VERT.Focus()
                Else
                    load_accountGroupList()
                    DGV.Focus()

                End If
            End If

        ElseIf k = Keys.Return Then

            ' A group row pushes its ordno and title and reloads DGV. If the subgroup is empty the
            ' push is undone, the list reloaded, and the glname cell of row lindex selected again.
            If DGV.CurrentRow IsNot Nothing AndAlso DGV.Item("typ", DGV.CurrentRow.Index).Value = "groups" Then ' for Group
                arrnoBS = arrnoBS + 1
                ordnoArrayBS(arrnoBS) = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                myGroupName = DGV.Item("glname", DGV.CurrentRow.Index).Value
                load_accountGroupList()
                If DGV.Rows.Count > 0 Then
                    DGV.Focus()
                Else
                    MsgBox("Subgroup and Ledgers not found")
                    arrnoBS = arrnoBS - 1
                    load_accountGroupList()
                    DGV.CurrentCell = DGV.Rows(lindex).Cells("glname")
                    DGV.Focus()

                End If
            ElseIf DGV.Item("glname", DGV.CurrentRow.Index).Value = "" Then
                MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
            Else
                ' Any other row is a ledger: its ordno becomes Single_ledgerid, this form is
                ' disabled, and a Selectperiodform is created in the next newSelectPeriodForm slot
                ' with this form and DGV passed as meCallFrom and meFocusTo. A ShadowForm in the
                ' next newShadowForm slot is aligned to it, and the period defaults to
                ' financialyearfrom through myLastTransactionDateAccounts as dd-MM-yyyy before
                ' Check_Dates runs.
                Single_ledgerid = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                Me.Enabled = False
                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = "ledger"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = DGV
                newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                newSelectPeriodForm(spIndex).myLedgerLoadAs = "BalanceSheetForm"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).Check_Dates()

            End If
        End If
        ' Set for every non-navigation key, including Escape and Enter, so the grid's own row move
        ' on Enter does not happen.
        e.Handled = True

CheckFunctionKeys:
        ' F4 here only toggles between two states: ALTkey 0 becomes 1 and BalanceSheet_WithDetail
        ' fills DGV, while any other value, including 2 from the top-level cycle, becomes 0 and
        ' the plain list is reloaded. Unlike the top-level grids, nothing is saved to user
        ' settings.
        If e.KeyCode = Keys.F4 Then
            If ALTkey = 0 Then
                ALTkey = 1
                BalanceSheet_WithDetail()
            Else
                ALTkey = 0
                load_accountGroupList()
            End If
            DGV.Focus()
            GoTo EndOfTheProgram
        End If


        ' Reached by navigation keys through the label and by other keys falling through; F4 jumps
        ' past it.
        If k = Keys.Down Then
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                Play_LastRecordSound()
            End If
        ElseIf k = Keys.Up Then
            If DGV.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
EndOfTheProgram:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Ctrl+P arrives as character code 16, after JetLoad_KeyPress has seen the character. The
    ''' print style handed to pbPrint_Click depends on the grid: "t-format" for the horizontal pair,
    ''' "vert" for the vertical grid and "ledgers" for DGV.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress, DGV_VERT.KeyPress, DGV_GP.KeyPress, DGV_GL.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)
        ' Ctrl+P
        If k = 16 Then
            If sender.Name = "DGV_GL" Or sender.Name = "DGV_GP" Then
                myPrintStyle = "t-format"
                pbPrint_Click()
            ElseIf sender.Name = "DGV_VERT" Then
                myPrintStyle = "vert"
                pbPrint_Click()
            ElseIf sender.Name = "DGV" Then
                myPrintStyle = "ledgers"
                pbPrint_Click()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on every key release in DGV, arrows included, so once drilled below the top level the
    ''' details follow the current row: its grordno is stored in acgrOrdno before getundergroup and
    ''' getdetail are called.
    ''' </summary>
    Private Sub DGV_KeyUp(sender As Object, e As KeyEventArgs) Handles DGV.KeyUp
        If ordnoArrayBS(arrnoBS) <> "balancesheet" Then
            acgrOrdno = DGV.Item("grordno", DGV.CurrentRow.Index).Value
            getundergroup()
            getdetail()
        End If
    End Sub


End Class
