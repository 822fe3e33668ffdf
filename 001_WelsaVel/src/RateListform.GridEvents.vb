' Keyboard, focus, paint and selection handling for the rate list grid, driving the rest of the
' form from keys typed on it. Before calling Modify_rates, Modify_GST, delitem_rates or the
' refresh routines, the handlers copy the current row's srno, code and name into the shared fields
' SrNo, DgvSrno and myItemCode. When a child form (item list, item edit, HSN list, group list or
' the permission stop form) is opened, this form is disabled and a shadow form is aligned under
' the child. Characters typed on the grid build a search in lblSearch that is matched against myDt
' with DataTable.Select to move the current row. The plus, minus, space, asterisk and slash keys
' set the check column instead.
Imports WelsaVel.ColorMenuModule
Imports WelsaVel.CurrencyModule
Imports WelsaVel.CustomDataSetTableAdapters
Imports WelsaVel.setupmodule
Imports WelsaVel.transactionmodule
Imports WelsaVel.Module1
Imports WelsaVel.UserPowerModule
Imports System.Data.SqlClient
Imports WelsaVel.item_module
Imports System.Drawing.Printing

Imports System.Security.Cryptography
Partial Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter behaves by mode and row: in gst mode it edits GST; a row whose code is DBNull is a
    ''' blank row and starts an insert; a nonzero code starts a rate update. A code of exactly 0
    ''' runs neither branch, but the key is still marked handled.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, EventArgs As KeyEventArgs) Handles DGV.KeyDown
        Dim keycode As Short
        keycode = EventArgs.KeyCode
        Dim shiftvalue As Short = (EventArgs.KeyData \ &H10000)

        If keycode = Keys.Enter Then
            If meLoadAsWork = "gst" Then
                ' The grid is disabled first, so no further keys reach it while the GST edit is
                ' open.
                DGV.Enabled = False
                Modify_GST()
            ElseIf IsDBNull(DGV.Item("code", DGV.CurrentRow.Index).Value) Then
                DgvSrno = DGV.CurrentRow.Index
                myWork = "insert"
                SrNo = Get_NextSrNo()
                Me.Focus()
                ' ShadowForm is a default form instance, so closing it and touching it again gives
                ' a fresh instance to show.
                Call ShadowForm.Close()
                ShadowForm.Show()
                newItemListForm(ifIndex).meLoadAs = "datewisePriceList"
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).alignMe()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                Me.Enabled = False
            ElseIf DGV.Item("code", DGV.CurrentRow.Index).Value <> 0 Then
                ' Mono's grid still moves to the next row after an Enter marked handled (.NET stays), and
                ' SelectionChanged then takes that row's item for the save: the row is put back once it has moved.
                Dim row As Integer = DGV.CurrentRow.Index
                BeginInvoke(Sub() DGV.CurrentCell = DGV("billname", row))
                ' The update needs myWork, DgvSrno, SrNo, myItemCode and myItemName set from the
                ' current row before Modify_rates runs.
                myWork = "update"
                DgvSrno = DGV.CurrentRow.Index
                SrNo = DGV.Item("srno", DGV.CurrentRow.Index).Value
                myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
                Modify_rates()
            End If
            EventArgs.Handled = True
            ' Clearing the search text means the next typed character starts a new search.
            lblSearch.Text = String.Empty


        End If
        If keycode = Keys.Escape Then

            ' Escape gives control back to the main form and focuses its first button before
            ' closing.
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If

        'key F2 for adding new item, press F2 for adding new item
        If keycode = Keys.F2 Then
            ' A permission value of "N" or "H" blocks the action: StopForm is shown over a wait
            ' shadow and is told to hand focus back to DGV. F3 and Delete use the same check.
            If UserPower.MasterMenu.ItemAdd = "N" Or UserPower.MasterMenu.ItemAdd = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' The item form gets the caller's name and the key pressed, and opens in "itemadd"
                ' mode with focus on its continue box.
                itemeditform.meLoadFrom = Me.Name
                itemeditform.lastkeycode = keycode
                itemeditform.meLoadAs = "itemadd"
                ShadowForm1.Close()
                ShadowForm1.Show()
                ShadowForm1.ShadoAlign(itemeditform)
                Me.Enabled = False
                itemeditform.Show()
                itemeditform.txtContinue.Focus()
            End If
        ElseIf keycode = Keys.F3 Then

            If UserPower.MasterMenu.ItemEdit = "N" Or UserPower.MasterMenu.ItemEdit = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' The row's code is loaded into the item form through Fill_ItemDetail before the
                ' form is shown, so it opens already filled for editing.
                myItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
                itemeditform.meLoadFrom = Me.Name
                itemeditform.lastkeycode = keycode
                itemeditform.meLoadAs = "itemedit"
                ShadowForm1.Close()
                ShadowForm1.Show()
                itemeditform.MyItemCode = myItemCode
                ShadowForm1.ShadoAlign(itemeditform)
                itemeditform.Fill_ItemDetail(myItemCode, Nothing)
                Me.Enabled = False
                itemeditform.Enabled = True
                itemeditform.Show()
                itemeditform.txtContinue.Focus()
            End If
        ElseIf keycode = Keys.F4 Then
            ' F4 opens one of two panels, chosen by the Askbatch setting: "choice" with focus on
            ' the register button, or "select" with the caret sent to the start of the ledger
            ' from-date. The grid stays disabled while the panel is open.
            myItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
            If setupmodule.Setting.Askbatch = "Y" Then
                Call shado("choice")
                btnRegister.Focus()
            Else
                Call shado("select")
                txtDateFromLedger.Focus()
                SendKeys.Send("{Home}")
            End If
            DGV.Enabled = False
        ElseIf keycode = Keys.F5 Then
            ' F5 cycles the search mode C to A, A to I, and anything else to C. The new value is
            ' saved and read back with GetUserSetting, so fldName is picked from the new mode:
            ' "name" for C, "billname" otherwise. The list then reloads.
            If uset_ItemIndex = "C" Then
                Label29.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 1, 1, "A")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Call load_RateList()
            ElseIf uset_ItemIndex = "A" Then
                Label29.Text = "        Find Name :<"
                UpdateUserSetting(usid, "mf1", 1, 1, "I")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Call load_RateList()
            Else
                Label29.Text = "        Find Code :<"
                UpdateUserSetting(usid, "mf1", 1, 1, "C")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Call load_RateList()
            End If
            lblSearch.Text = ""
        ElseIf keycode = Keys.F6 Then
            Me.Enabled = False
            ' Each F6 takes the next slot in both newHSNSACList and newShadowForm, so several HSN
            ' lists can be open in their own slots.
            hsnIndex = hsnIndex + 1
            newHSNSACList(hsnIndex) = New HsnSacListForm
            newHSNSACList(hsnIndex).meCallFrom = Me.Name
            newHSNSACList(hsnIndex).loadFor = "selecthsn"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
            newHSNSACList(hsnIndex).Show()
            newHSNSACList(hsnIndex).load_HSNLIST()
            newHSNSACList(hsnIndex).DGV.Focus()
        ElseIf keycode = Keys.F9 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            ' A group list with no rows is closed at once, and this form is re-enabled with focus
            ' returned to the grid.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        ElseIf keycode = Keys.F10 And meLoadAsWork <> "gst" Then
            If meBalanceOnly = "yes" Then
                meBalanceOnly = "no"
                load_RateList()

            Else
                meBalanceOnly = "yes"
                load_RateList()
            End If
            lblSearch.Text = ""
            EventArgs.Handled = True
        ElseIf (keycode = Keys.F10 And meLoadAsWork = "gst") Then
            If hsnFind = "yes" Then
                hsnFind = "no"
                load_RateList()
            Else
                hsnFind = "yes"
                load_RateList()
            End If
            lblSearch.Text = ""
            EventArgs.Handled = True
        ElseIf keycode = Keys.Delete Then
            ' Delete does nothing on a blank row. In datewise mode it removes the selected rate
            ' row straight away through delitem_rates.
            If Not IsDBNull(DGV.Item("code", DGV.CurrentRow.Index).Value) Then
                If meLoadAs = "datewise" Then
                    DgvSrno = DGV.CurrentRow.Index
                    SrNo = DGV.Item("srno", DGV.CurrentRow.Index).Value
                    myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                    delitem_rates()
                Else
                    If UserPower.MasterMenu.ItemDelete = "N" Or UserPower.MasterMenu.ItemDelete = "H" Then
                        Me.Enabled = False
                        WaitShadow.Close()

                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        DgvSrno = DGV.CurrentRow.Index
                        SrNo = DGV.Item("srno", DGV.CurrentRow.Index).Value
                        myItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
                        ' An item whose code appears in "dis" records cannot be deleted, and the
                        ' handler stops before opening the delete form.
                        If transactionmodule.CheckOldRecord("dis", "code", myItemCode.ToString, 2) = True Then
                            MsgBox("Some transaction found!, you cant delete this item")
                            Exit Sub
                        End If

                        ' The item form opens read-only in "itemdel" mode with focus on its No
                        ' button, so the user must move off No to confirm.
                        itemeditform.meLoadFrom = Me.Name
                        itemeditform.meLoadAs = "itemdel"
                        ShadowForm1.Show()
                        ShadowForm1.ShadoAlign(itemeditform)
                        itemeditform.Fill_ItemDetail(myItemCode, Nothing)
                        itemeditform.panelMain.Enabled = False
                        itemeditform.Shadow("delete")
                        itemeditform.btnDeleteNo.Focus()
                        Me.Enabled = False
                    End If
                End If
            End If
        ElseIf keycode = Keys.Insert And meLoadAs = "all" And setupmodule.Setting.RatesFrom = "M" And meLoadAsWork Is Nothing Then
            reply = MsgBox("You are going to change Group Wise Rates, Are you Sure?", MsgBoxStyle.YesNo)
            ' MsgBox returns 6 for Yes. Setting updateAllItemsRateInList before Modify_rates marks
            ' this as the list-wide update that the prompt warns about.
            If reply = 6 Then
                myWork = "update"
                DgvSrno = DGV.CurrentRow.Index
                myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                updateAllItemsRateInList = "yes"
                Modify_rates()
            End If
        ElseIf EventArgs.KeyCode = Keys.Insert And meLoadAsWork = "gst" Then
            ' In gst mode, Insert raises the same list-wide flag but goes through Modify_GST.
            updateAllItemsRateInList = "yes"
            DGV.Enabled = False
            Modify_GST()
        ElseIf keycode = Keys.Insert Then
            ' In any other mode, Insert only acts for an OPTICAL company type with the power
            ' matrix setting on, and opens the power entry for a rate change.
            If InStr(comptype, "OPTICAL") > 0 Then
                If setupmodule.Setting.OpticalPowerMatrix = "Y" Then
                    Get_SecondryDetail()
                    CreatePower("rateChange", 0, "ratea")
                End If
            End If
        End If
        If keycode = Keys.End Then
            ' End and Home select the last or first row and move the current cell to its billname,
            ' which also scrolls the grid there.
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If
        If keycode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Key characters arrive as character codes. Code 16 (the Ctrl+P control character) prints.
        ' JetLoad_KeyPress sees every key first.
        Dim keycode As Integer = Asc(e.KeyChar)

        JetLoad_KeyPress(keycode, sender, Me)
        If keycode = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs)
        End If

        ' Space on an empty search, and the asterisk, minus, plus, slash and 16 codes, skip the
        ' search so the check-column handlers below can act. Space typed after some search text
        ' becomes part of the search.
        If (lblSearch.Text.Trim.Length = 0 And keycode = Keys.Space) Or keycode = 42 Or keycode = 45 Or keycode = 43 Or keycode = 47 Or keycode = 16 Then
        Else
            'after find text
            Dim k As Integer
            If Not keycode = Keys.Enter And Not keycode = Keys.Escape Then
                ' Backspace (8) drops the last search character; Enter and Escape leave the search
                ' unchanged.
                If keycode = 8 Then
                    Dim l As Integer
                    l = Len(lblSearch.Text)
                    If l > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, l - 1)
                ElseIf Not (keycode = Keys.Escape Or keycode = Keys.Enter Or keycode = Keys.Menu Or keycode = 37 Or keycode = 91) Then
                    ' % and [ stay out: the LIKE filter below reads them as pattern characters.
                    ' The search is kept in upper case; the DataTable.Select comparison is
                    ' case-insensitive unless the table is set case-sensitive.
                    lblSearch.Text = UCase(lblSearch.Text & Chr(keycode))
                End If
                Dim i As Integer
                ' Every row's colour is reset before matches are re-coloured, but only below 10000
                ' rows to keep large lists responsive.
                If dt.Rows.Count < 10000 Then
                    For i = 0 To DGV.Rows.Count - 1
                        DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
                    Next
                End If
                Dim tlen As Integer = Len(Trim(lblSearch.Text))
                Dim mystring$ = String.Empty
                ' Mode A is a contains search: "%text%" on name joined to billname when Itmcode is
                ' "A", otherwise on billname alone. An empty search compares fldName to an empty
                ' string. Single quotes are doubled for the filter expression.
                If uset_ItemIndex = "A" Then
                    If tlen > 0 Then
                        If setupmodule.Setting.Itmcode = "A" Then
                            If setupmodule.Setting.RatesFrom = "B" Then
                                mystring = "(name+''+billname) like '%" & lblSearch.Text.Replace("'", "''") & "%' "
                            Else
                                mystring = "(name+''+billname) like '%" & lblSearch.Text.Replace("'", "''") & "%' "
                            End If
                        Else
                            If setupmodule.Setting.RatesFrom = "B" Then
                                mystring = "(billname) like '%" & lblSearch.Text.Replace("'", "''") & "%' "
                            Else
                                mystring = "billname like '%" & lblSearch.Text.Replace("'", "''") & "%' "
                            End If
                        End If
                    Else
                        mystring = "(" & fldName & ")='" & lblSearch.Text.Replace("'", "''") & "' "
                    End If
                Else

                    ' Other modes match a prefix: "AB" on billname gives
                    ' SUBSTRING(billname,1,2)='AB', which matches "ABC SOAP". An empty search
                    ' compares the first character with a space.
                    mystring = ("SUBSTRING(" & fldName & ",1," & IIf(tlen > 0, tlen, 1) & ")='" & IIf(tlen > 0, lblSearch.Text.Replace("'", "''"), " ") & "' ")
                End If


                Dim iRows As DataRow()
                ' myDt rows carry dgvsrno, the grid row index. The first match becomes the current
                ' cell and is scrolled three rows down the view: dgvsrno 10 puts row 7 at the top,
                ' and dgvsrno 2 puts row 0.
                iRows = myDt.Select(mystring)
                For Each iRow In iRows
                    If k = 0 Then
                        DGV.Rows(iRow("dgvsrno")).Selected = True
                        DGV.CurrentCell = DGV.Rows(iRow("dgvsrno")).Cells(fldName)
                        DGV.FirstDisplayedScrollingRowIndex = IIf(iRow("dgvsrno") > 3, iRow("dgvsrno") - 3, 0)


                        k = 1
                        ' Above 10000 rows the loop stops after the first match and no rows are
                        ' coloured. At exactly 10000 it walks every match but colours none.
                        If myDt.Rows.Count > 10000 Then Exit For

                    End If
                    If tlen > 0 And myDt.Rows.Count < 10000 Then
                        DGV.Rows(iRow("dgvsrno")).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                    End If
                Next
                ' With no match the failed character is removed, so the search stays on the last
                ' prefix that matched.
                If k <> 1 And tlen > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", vbCritical, "Not Found")
                    Dim l As Integer
                    l = Len(lblSearch.Text)
                    If l > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, l - 1)
                End If
            End If
            ' Zero marks the key as consumed, so none of the check handlers below act on it.
            keycode = 0
        End If
        ' Plus ticks and minus clears the check on the current row; then both, like space, move to
        ' the next row's check cell unless already on the last row.
        If keycode = 43 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        If keycode = 45 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If

        End If
        If keycode = Keys.Space Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' An asterisk ticks every row and a slash clears every row.
        If keycode = 42 Then
            Dim i As Integer
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = True
            Next
        ElseIf keycode = 47 Then
            Dim i As Integer
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next
        End If
        If keycode = 0 Then
            ' Handling the key keeps the grid from treating the character as its own input.
            e.Handled = True
        End If
    End Sub

    Private Sub DGV_LostFocus(sender As Object, e As EventArgs) Handles DGV.LostFocus
        ' When the grid loses focus the selection is painted with the form's back colour and blue
        ' text, so it looks unselected but can still be found.
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub

    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If meLoadAsWork = "gst" Then
            ' Concatenating with "" turns a DBNull cell into an empty string, which Val reads as
            ' 0. A row with hsngst 18 and igst 12 is drawn red with "Tax Missmatch" in its error
            ' cell; matching rows are drawn blue with the error cleared.
            If Val(DGV.Item("hsngst", e.RowIndex).Value & "") <> Val(DGV.Item("igst", e.RowIndex).Value & "") Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                DGV.Rows(e.RowIndex).Cells("error").Style.BackColor = Color.Red
                DGV.Rows(e.RowIndex).Cells("error").Style.ForeColor = Color.Yellow
                DGV.Rows(e.RowIndex).Cells("error").Value = "Tax Missmatch"
                Exit Sub
            Else
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                DGV.Rows(e.RowIndex).Cells("error").Style.BackColor = Me.BackColor
                DGV.Rows(e.RowIndex).Cells("error").Style.ForeColor = Color.Yellow
                DGV.Rows(e.RowIndex).Cells("error").Value = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Each selection change refreshes the rate details for the new current row. An exception, such
    ''' as CurrentRow being Nothing while the grid reloads, is swallowed, and the details keep their
    ''' last values.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            If meLoadAs = "datewise" Then
                SrNo = DGV.Item("srno", DGV.CurrentRow.Index).Value
                myItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
                Refresh_rates_Datewise()
            ElseIf meLoadAs = "all" Then
                SrNo = Val(DGV.Item("srno", DGV.CurrentRow.Index).Value)
                myItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
                Refresh_rates()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
