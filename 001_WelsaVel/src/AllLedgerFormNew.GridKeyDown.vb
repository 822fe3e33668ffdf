' Handles every key pressed in the ledger grid. Each recognised key does one job: it opens a child
' form for the current row, refreshes the data, applies a filter, moves the selection or closes
' the list. Before opening a dialog, the handler disables this form and records where focus should
' return afterwards. It records that in meLoadFrom/meFocusTo or meCallFrom, or in the shared
' AllLedgerIDX and LedgerIdSearch. Separate If blocks are tested in sequence, so Escape, the
' function keys, Home/End and the arrow checks are each evaluated on their own.
Imports System.Drawing.Printing
Imports Google.Apis.Util
Imports Ionic.Zip
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form


    Private Sub DGV_KeyDown(sender As Object, EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Any failing statement is skipped and the next one runs. For example, on an empty grid
        ' DGV.CurrentRow is Nothing, so every cell read throws and is passed over instead of
        ' stopping the handler.
        On Error Resume Next
        Dim lastkeycode, lastkeydata As Short
        lastkeycode = EventArgs.KeyCode
        ' This keeps only the modifier bits of KeyData. Shift, Control and Alt are &H10000,
        ' &H20000 and &H40000, so Ctrl+Enter (&H2000D) gives 2.
        lastkeydata = EventArgs.KeyData \ &H10000
        JetLoad_KeyDown(lastkeycode, sender, Me)
        ' And binds tighter than Or. Enter opens the row unless the list is in "multiprint" mode,
        ' and F4 opens the row in every mode.
        If (lastkeycode = 13 And myRecord <> "multiprint") Or lastkeycode = 115 Then
            ' In "gstin" mode, Enter does not open a ledger. It loads the row's GSTIN fields into
            ' the edit panel and locks the grid while that panel is shown.
            If myRecord = "gstin" Then
                Label44.Text = "GSTIN : " & DGV.Item("lname", DGV.CurrentRow.Index).Value
                ' A blank "gsthead" cell leaves the panel's existing heading text in place.
                If Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                    txtGstinHead.Text = DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty
                End If

                txtGstin.Text = DGV.Item("gstno", DGV.CurrentRow.Index).Value & String.Empty
                DGV.Enabled = False
                Shadow("gstin")
                txtGstinHead.Focus()
            ElseIf UserPower.LedgerView = "N" Then
                Me.Enabled = False
                WaitShadow.Close() : WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                lblSearch.Text = ""
                If DGV.Rows.Count = 0 Then
                    MsgBox("Please select any record then press enter", vbCritical)
                Else
                    ' The row index and id are stored in shared variables so the selection can be
                    ' found again after the period form closes.
                    AllLedgerIDX = DGV.CurrentRow.Index
                    LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                    Single_ledgerid = DGV.Item("id", DGV.CurrentRow.Index).Value
                    Me.Enabled = False
                    ' Each opened period form takes the next slot in the shared
                    ' newSelectPeriodForm array. spIndex identifies the instance that was just
                    ' created.
                    spIndex = spIndex + 1 : newSelectPeriodForm(spIndex) = New Selectperiodform
                    newSelectPeriodForm(spIndex).myWork = "ledger" : newSelectPeriodForm(spIndex).meCallFrom = Me : newSelectPeriodForm(spIndex).meFocusTo = DGV : newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid : newSelectPeriodForm(spIndex).myLedgerOrdno = DGV.Item("ordno", DGV.CurrentRow.Index).Value : newSelectPeriodForm(spIndex).myLedgerName = DGV.Item("lname", DGV.CurrentRow.Index).Value : newSelectPeriodForm(spIndex).myLedgerCity = DGV.Item("city", DGV.CurrentRow.Index).Value : newSelectPeriodForm(spIndex).myLedgerLoadAs = "All"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm : newShadowForm(IndexShadow).Show()
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = txtFiltFrom.Text
                    newSelectPeriodForm(spIndex).txtDateTo.Text = txtFiltTo.Text
                    ' The date range is first copied from this form's filter boxes and checked by
                    ' Check_Dates.
                    newSelectPeriodForm(spIndex).Check_Dates()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                    Dim dRows() As DataRow
                    ' After that, the from date is replaced by the "date" value of the matching
                    ' dtLedger row, written as dd-MM-yyyy. If several rows match, the last valid
                    ' date wins. A row without a valid date keeps the filter's from date.
                    dRows = dtLedger.Select("id='" & Single_ledgerid & "'")
                    For Each DRow As DataRow In dRows
                        If IsDate(DRow("date") & String.Empty) Then newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(Convert.ToDateTime(DRow("date")), "dd-MM-yyyy")
                    Next
                End If
            End If
            ' Marking the key handled stops the grid's own Enter handling, which would otherwise
            ' move the current row down.
            EventArgs.Handled = True
        ElseIf myRecord = "multiprint" And lastkeycode = 13 Then
            myFiltLoad = "select"
            panelSearch.Enabled = False
            PanelFooter.Enabled = False
            DGV.Enabled = False
            Shadow("select")
            txtFiltFrom.Focus()
            EventArgs.Handled = True
        End If
        ' Escape saves the current position only when a row exists, then returns focus to the form
        ' that opened this list.
        If lastkeycode = 27 Then
            If DGV.CurrentRow IsNot Nothing Then
                AllLedgerIDX = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
            End If
            ' When the list was opened from the transaction form, the transaction form instance at
            ' TFIndex is re-enabled. Otherwise the main form is re-enabled and its first button
            ' takes focus.
            If meLoadFrom = transactionform.Name Then
                newTranForm(TFIndex).Enabled = True
                newTranForm(TFIndex).DGV.Focus()
            Else
                loadframe()
                mainform.Enabled = True : mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

            Me.Close()
            ' The list instance counter is decreased after Close, which keeps alIndex in step with
            ' the number of open list forms.
            alIndex = alIndex - 1
        End If

        If lastkeycode = 113 Then
            ' F2 adds a ledger. Both "N" and "H" in LedgerAdd deny it.
            If (UserPower.MasterMenu.LedgerAdd = "N" Or UserPower.MasterMenu.LedgerAdd = "H") Then
                Me.Enabled = False
                WaitShadow.Close() : WaitShadow.Show()
                StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV : WaitShadow.ShadoAlign(StopForm)
            Else
                Me.Focus()
                ShadowForm1.Close() : ShadowForm1.Show()
                addledgerform.lastkeycode = 113
                ' Only "D3" and "C6" are passed on to the add form as meReal. In other modes the
                ' add form keeps its current meReal.
                If myRecord = "D3" Or myRecord = "C6" Then addledgerform.meReal = myRecord
                addledgerform.meLoadAs = Me.Name : ShadowForm1.ShadoAlign(addledgerform) : addledgerform.txtLName.Focus() : Me.Enabled = False
            End If
        ElseIf lastkeycode = 114 Then
            If (UserPower.MasterMenu.LedgerEdit = "N" Or UserPower.MasterMenu.LedgerEdit = "H") Then
                Me.Enabled = False
                WaitShadow.Close() : WaitShadow.Show()
                StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                AllLedgerIDX = DGV.CurrentRow.Index
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' F3 edits the ledger. If the ledger's id appears in SupportAll as scode or tcode,
                ' editing is refused and the user is sent to Sale/Purchase. The second lookup runs
                ' only when the first finds nothing.
                Dim Checkedr As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                If Not Checkedr Then Checkedr = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                If Not Checkedr Then
                    ' Rows of type "Student" are edited in a new admission form instance, loaded
                    ' by id and scode. All other types go to the shared add-ledger form.
                    If DGV.Item("type", DGV.CurrentRow.Index).Value = "Student" Then
                        Me.Enabled = False
                        stdIndex = stdIndex + 1
                        newStudAdmForm(stdIndex) = New newadmissionform
                        newStudAdmForm(stdIndex).meLoadAs = "edit" : newStudAdmForm(stdIndex).meLoadFrom = Me.Name : newStudAdmForm(stdIndex).myStudId = DGV.Item("id", DGV.CurrentRow.Index).Value : newStudAdmForm(stdIndex).myScholar = DGV.Item("scode", DGV.CurrentRow.Index).Value
                        newStudAdmForm(stdIndex).Show() : newStudAdmForm(stdIndex).Fill_Form_ForModify() : newStudAdmForm(stdIndex).txtSName.Focus()
                    Else
                        ShadowForm1.Close() : ShadowForm1.Show()
                        addledgerform.meLoadAs = Me.Name : ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.Refresh() : addledgerform.Load_LedgerDetail(MyLedgerId) : Me.Enabled = False : addledgerform.txtLName.Focus()
                    End If
                Else
                    Me.Enabled = False
                    WaitShadow.Close() : WaitShadow.Show()
                    StopForm.lblMsg1.Text = "You Can't Modify Here"
                    StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                    StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If
            End If
        ElseIf lastkeycode = 112 Then
            ' F1 recalculates the current ledger's balance and the account groups before reloading
            ' the list. It uses the server or local routines depending on DataFrom.
            Me.Enabled = False
            pleasewaitform.lblMsg1.Text = "Refreshing Ledgers"
            WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            If DataFrom = "server" Then
                Call Ledger_Balance_atDataUpdateOnlyServer(DGV.Item("id", DGV.CurrentRow.Index).Value, String.Empty, False)
                Call update_AcGroups_atDataUpdateOnlyServer(False)
            Else
                Call Ledger_Balance_atDataUpdateOnly(DGV.Item("id", DGV.CurrentRow.Index).Value, String.Empty, False)
                Call update_AcGroups_atDataUpdateOnly(False)
            End If
            dataTable_Ledgers() : updateAlllist()
            pleasewaitform.Close() : WaitShadow.Close()
            Me.Enabled = True : DGV.Focus()
        ElseIf lastkeycode = 116 Then
            ' F5 only reloads the ledger table and list, without recalculating balances.
            Me.Enabled = False
            pleasewaitform.lblMsg1.Text = "Refreshing Ledgers"
            WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            dataTable_Ledgers() : updateAlllist()
            pleasewaitform.Close() : WaitShadow.Close()
            Me.Enabled = True : DGV.Focus()
        ElseIf lastkeycode = 117 Then
            OutIndex = OutIndex + 1
            newOutStandingForm(OutIndex) = New OutStandingForm
            MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
            ' The outstanding form expects a quoted id list. A single ledger becomes one quoted
            ' item, for example 42 becomes '42'.
            newOutStandingForm(OutIndex).myPartyCodeList = "'" & MyLedgerId & "'"
            newOutStandingForm(OutIndex).meLoadAs = "single" : newOutStandingForm(OutIndex).meLoadFrom = Me : newOutStandingForm(OutIndex).meFocusTo = DGV : newOutStandingForm(OutIndex).Show() : newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
            Me.Enabled = False
            lblSearch.Text = ""
        ElseIf lastkeycode = 118 Then
            ' F7 opens area selection in multiselect mode, with this form's name as the caller.
            ShadowForm2.Close() : ShadowForm2.Show()
            AreaListForm.meLoadAs = "multiselect" : AreaListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(AreaListForm)
            AreaListForm.DGV.Focus() : Me.Enabled = False
        ElseIf lastkeycode = 119 Then
            design_EwayPanel() : eDGV.Focus()
        ElseIf lastkeycode = 120 Then
            ' F9 saves the current position, then opens group selection already searched with the
            ' group name shown in lblAcGroup.
            AllLedgerIDX = DGV.CurrentRow.Index : LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value : Me.Enabled = False
            ShadowForm2.Close() : ShadowForm2.Show()
            AcGroupListSimpleForm.meLoadFrom = Me.Name : AcGroupListSimpleForm.meLoadAs = "multiselect" : ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
            AcGroupListSimpleForm.lblSearch.Text = lblAcGroup.Text : AcGroupListSimpleForm.DirectSearch() : AcGroupListSimpleForm.DGV.Focus()
        ElseIf lastkeycode = 121 Then
            ' F10 locks the search panel, the footer and the grid while the date filter is shown.
            ' It sets myFiltLoad to "filt", which separates this from the multiprint "select" use
            ' of the same panel.
            myFiltLoad = "filt"
            panelSearch.Enabled = False
            PanelFooter.Enabled = False
            DGV.Enabled = False
            Shadow("filt")
            txtFiltFrom.Focus()
            EventArgs.Handled = True
        ElseIf lastkeycode = 122 Then
            ' F11 shows the shared party history form for the current row's id. The form returns
            ' focus to DGV.
            PartyHistoryForm.meLoadFrom = Me : PartyHistoryForm.meFocusTo = DGV : PartyHistoryForm.myHeightIs = "No"
            PartyHistoryForm.meLoadAs = "history" : PartyHistoryForm.myPartyCode = DGV.Item("id", DGV.CurrentRow.Index).Value
            PartyHistoryForm.Show() : PartyHistoryForm.cmbGraphStyle.Focus() : Me.Enabled = False
        ElseIf lastkeycode = 46 Then
            ' Delete is checked in order. Permission is tested first. A match in SupportAll blocks
            ' with "Go through Sale/Purchase". Otherwise a match in dis.codep or vouchers.pcode
            ' blocks with "Some transaction found!".
            MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
            If (UserPower.MasterMenu.LedgerDelete = "N" Or UserPower.MasterMenu.LedgerDelete = "H") Then
                Me.Enabled = False
                WaitShadow.Close() : WaitShadow.Show()
                StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                On Error Resume Next
                Dim Checkedr As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                If Not Checkedr Then Checkedr = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                If Not Checkedr Then
                    Checkedr = CheckOldRecord("dis", "codep", MyLedgerId.ToString, 1)
                    If Not Checkedr Then Checkedr = CheckOldRecord("vouchers", "pcode", MyLedgerId.ToString, 1)
                    If Checkedr Then
                        Me.Enabled = False
                        WaitShadow.Close() : WaitShadow.Show()
                        StopForm.lblMsg1.Text = "You Can't Delete this Ledger"
                        StopForm.lblMsg2.Text = "Some transaction found!"
                        StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        ShadowForm1.Close() : ShadowForm1.Show()
                        addledgerform.meLoadAs = Me.Name
                        addledgerform.Refresh()
                        ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.Load_LedgerDetail(MyLedgerId) : Me.Enabled = False
                        ' The add-ledger form opens in delete-confirm mode. Its tabs are disabled
                        ' and focus starts on the No button, so a stray Enter does not delete.
                        addledgerform.TabContol1.Enabled = False : addledgerform.Shadow("delete") : addledgerform.btnDeleteNo.Focus()
                    End If
                Else
                    Me.Enabled = False
                    WaitShadow.Close() : WaitShadow.Show()
                    StopForm.lblMsg1.Text = "You Can't Delete Here"
                    StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                    StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If
            End If
        End If
        ' End and Home jump to the last or first row and anchor the current cell in "lname". On an
        ' empty grid, the row lookup throws and is skipped.
        If lastkeycode = 35 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
        End If
        If lastkeycode = 36 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
        End If
        ' The grid has not yet moved when KeyDown runs, so the index is the pre-move row. Pressing
        ' Down on the last row, or Up on the first row, plays the end-of-list sound.
        If lastkeycode = 40 Then
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                Play_LastRecordSound()
            End If
        ElseIf lastkeycode = 38 Then
            If DGV.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
    End Sub

End Class
