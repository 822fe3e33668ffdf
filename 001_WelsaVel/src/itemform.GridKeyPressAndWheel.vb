' Handles typing and wheel scrolling on the item grid. Each key press first goes to
' JetLoad_KeyPress. After that it either builds an incremental search filter over dtItemClone from
' the characters collected in lblSearch, or it feeds running sums in KeySave, keyTAX, KeyVat,
' KeyGST and keyRATE. When a sum reaches its target, it raises a save-all prompt or opens
' CompanyWiseTaxEditForm in one of four modes. These sums and the search text are form-level state
' kept between key presses, so a shortcut sequence only fires when its keys arrive in order. Wheel
' scrolling moves the first displayed row and then reruns DGV_SelectionChanged so that
' row-dependent state follows the scroll.
Partial Class itemform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        ' Asc of the typed character gives the control code for Ctrl+letter combinations: Ctrl+A
        ' is 1 and Ctrl+T is 20, and so on; Enter is 13, Escape 27 and Backspace 8.
        Dim KeyCode As Int32 = Asc(e.KeyChar)

        JetLoad_KeyPress(KeyCode, sender, Me)

        'Search Code START
        If KeyCode = 6 Then 'CTRL + F
            ' The grid stays disabled while the search method is being changed.
            DGV.Enabled = False

            Shadow("changesearch")

            ' The starting search method follows uset_ItemIndex ("C", "A" or "I"); for any other
            ' value, Setting.Itmcode decides between code search and text-anywhere search.
            If uset_ItemIndex = "C" Then
                txtSeachMethod.Text = "FIND CODE"
                txtSeachMethod.Focus()
            ElseIf uset_ItemIndex = "A" Then
                txtSeachMethod.Text = "FIND TEXT ANYWHERE"
                txtSeachMethod.Focus()
            ElseIf uset_ItemIndex = "I" Then
                txtSeachMethod.Text = "FIND NAME"
                txtSeachMethod.Focus()
            Else
                If Setting.Itmcode <> "N" Then
                    txtSeachMethod.Text = "FIND CODE"
                    txtSeachMethod.Focus()
                Else
                    txtSeachMethod.Text = "FIND TEXT ANYWHERE"
                    txtSeachMethod.Focus()
                End If
            End If
            ' Saving the chosen method in oldIndex and clearing lblSearch means the next typed
            ' characters start a fresh search.
            oldIndex = txtSeachMethod.Text

            lblSearch.Text = ""
        End If

        ' Keys in this list skip the search and keep their code, so they can reach the shortcut
        ' sums below. In multiselect mode, space, *, -, + and / also skip it. Code 43 ('+') is
        ' listed on its own as well, so it skips the search in every mode.
        If Not (((meLoadAs = "multiselect") And KeyCode = 32) Or ((meLoadAs = "multiselect") And KeyCode = 42) Or ((meLoadAs = "multiselect") And KeyCode = 45) Or ((meLoadAs = "multiselect") And KeyCode = 43) Or ((meLoadAs = "multiselect") And KeyCode = 47) Or KeyCode = 19 Or KeyCode = 1 Or KeyCode = 22 Or KeyCode = 5 Or KeyCode = 20 Or KeyCode = 24 Or KeyCode = 4 Or KeyCode = 6 Or KeyCode = 43 Or KeyCode = 7 Or KeyCode = 18) Then
            ' Enter and Escape neither change the search text nor refilter.
            If Not (KeyCode = 13 Or KeyCode = 27) Then

                Dim lenght As Integer

                    ' Backspace removes one character; an empty label stays empty.
                    If KeyCode = 8 Then
                        lenght = Len(lblSearch.Text)
                        If lenght > 0 Then
                            lblSearch.Text = Strings.Left(lblSearch.Text, lenght - 1)
                        End If
                    Else
                        ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
                        If Not (KeyCode = 27 Or KeyCode = 13 Or KeyCode = 37 Or KeyCode = 18 Or KeyCode = 91) Then
                            lblSearch.Text = UCase(lblSearch.Text & Chr(KeyCode))
                        End If
                    End If

                    ' Every key that reaches this point except Enter, Escape, %, [ and code 18
                    ' refilters, Backspace included, so the grid narrows or widens after each
                    ' keystroke.
                    If Not (KeyCode = 27 Or KeyCode = 13 Or KeyCode = 37 Or KeyCode = 18 Or KeyCode = 91) Then
                        Dim NewFilter As String = String.Empty
                        ' Single quotes are doubled so the text stays inside the quoted LIKE
                        ' literal. Each '*' is later wrapped as [*] so the DataView filter matches
                        ' it literally instead of as a wildcard.
                        Dim searchText As String = Replace(lblSearch.Text, "'", "''")

                    Try

                        ' Mode "I" matches billname from its start. For example, "RED 5" becomes
                        ' (billname like 'RED%') and (billname like '% 5%' OR billname like
                        ' '%5%'): the first word is a prefix, and each later word may appear
                        ' anywhere.
                        If uset_ItemIndex = "I" Then
                            If InStr(lblSearch.Text, " ") > 0 Then
                                Try
                                    Dim str() As String = Split(Replace(searchText, "*", "[*]"), " ")

                                    For i As Integer = 0 To str.Length
                                        If i = 0 Then
                                            NewFilter = NewFilter & " (billname like '" & str(i) & "%') "
                                        Else
                                            NewFilter = NewFilter & " and (billname like '% " & str(i) & "%' OR billname like '%" & str(i) & "%') "
                                        End If
                                    Next

                                Catch ex As Exception
                                End Try
                            Else
                                NewFilter = " (billname like '" & UCase(Replace(searchText, "*", "[*]")) & "%') "
                            End If
                        ElseIf uset_ItemIndex = "C" Then
                            ' Mode "C" matches the item's name column by prefix only.
                            NewFilter = " (name like '" & UCase(Replace(searchText, "*", "[*]")) & "%') "
                        Else
                            ' Any other mode matches every word anywhere in billname. A single
                            ' word without spaces is also matched against product.
                            If InStr(lblSearch.Text, " ") > 0 Then
                                Try
                                    Dim str() As String = Split(Replace(searchText, "*", "[*]"), " ")

                                    For i As Integer = 0 To str.Length
                                        If i = 0 Then
                                            NewFilter = NewFilter & " (billname like '%" & str(i) & "%') "
                                        Else
                                            NewFilter = NewFilter & " and (billname like '% " & str(i) & "%' or billname like '%" & str(i) & "%') "
                                        End If
                                    Next

                                Catch ex As Exception
                                End Try
                            Else
                                NewFilter = " (billname like '%" & UCase(Replace(searchText, "*", "[*]")) & "%' OR product like '%" & UCase(Replace(searchText, "*", "[*]")) & "%') "

                            End If

                        End If
                    Catch ex As Exception
                            ' If building the filter fails, the search falls back to the
                            ' anywhere-match on billname or product.
                            NewFilter = " (billname like '%" & UCase(Replace(searchText, "*", "[*]")) & "%' OR product like '%" & UCase(Replace(searchText, "*", "[*]")) & "%') "
                    End Try

                    Dim dv As DataView

                    ' The typed filter is ANDed onto any filter already held in filt, and the view
                    ' keeps the sort order in ord.
                    If filt.Length > 0 Then
                        dv = New DataView(dtItemClone,
                                          filt & " AND " & NewFilter,
                                            ord,
                                            DataViewRowState.CurrentRows)
                    Else
                        dv = New DataView(dtItemClone,
                                              NewFilter,
                                            ord,
                                        DataViewRowState.CurrentRows)
                    End If

                    ' A non-empty view replaces the grid source and refreshes the row count. An
                    ' empty result leaves the previous rows in place.
                    If dv.Count > 0 Then
                            DGV.DataSource = dv
                            lblCount.Text = DGV.Rows.Count
                        Else
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = DGV
                        MessageForm.msg1 = "Sorry !"
                        MessageForm.msg2 = Trim(lblSearch.Text)
                        MessageForm.msg3 = "Not found"
                        MessageForm.Show()

                        ' On no match, the last character is dropped so the label goes back to its
                        ' shorter search text.
                        lenght = Len(lblSearch.Text)
                            If lenght > 0 Then
                                lblSearch.Text = Strings.Left(lblSearch.Text, lenght - 1)
                            End If

                    End If

                End If

            End If
            ' Zeroing the code marks the key as consumed, which sets e.Handled at the end. It also
            ' keeps typed characters out of every shortcut sum below.
            KeyCode = 0
        End If

        Dim flagSave As Boolean = False
        ' KeySave keeps a running sum of control codes while it is 19, 20 or 42. The prompt
        ' appears only when the sum lands exactly on 47, which then resets it to 0. Any other
        ' sum starts it again, at 19 when the key was Ctrl+S.
        If KeyCode = 19 Or KeySave = 19 Or KeySave = 20 Or KeySave = 42 Then
            flagSave = True
            ' Example: Ctrl+S (19), Ctrl+A (20), Ctrl+V (42), Ctrl+E (47) reaches the save-all
            ' prompt.
            KeySave = KeySave + KeyCode
            If KeySave <> 19 And KeySave <> 20 And KeySave <> 42 And KeySave <> 47 Then KeySave = If(KeyCode = 19, 19, 0)
            If KeySave = 47 Then ' CTRL+SHIFT+S+A
                KeySave = 0 : reply = MsgBox("Save All", MsgBoxStyle.YesNo)
                If reply = vbYes Then AutoResave()
            End If
        End If

        flagSave = False
        ' keyTAX only adds codes once Ctrl+T has started it. Ctrl+T (20), Ctrl+A (21), Ctrl+X (45)
        ' asks for confirmation before opening the tax editor.
        If KeyCode = 20 Or keyTAX = 20 Or keyTAX = 21 Or keyTAX = 45 Then
            If flagSave = False Then keyTAX = keyTAX + KeyCode
            If keyTAX = 45 Then ' CTRL+SHIFT+T+A
                keyTAX = 0 : reply = MsgBox("Want to Edit Tax Structure? Confirm?", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    ' For the tax mode, this form is disabled and a new ShadowForm is added under
                    ' a higher IndexShadow before the editor is aligned over it. The editor
                    ' receives the same group, category, salt and HSN code lists as the other
                    ' three modes.
                    Me.Enabled = False
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()

                    CompanyWiseTaxEditForm.meLoadFrom = Me.Name
                    CompanyWiseTaxEditForm.meLoadAs = "tax"
                    CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList_ItemForm
                    CompanyWiseTaxEditForm.myCategCodeList = myCategCodeList
                    CompanyWiseTaxEditForm.mySaltCodeList = mySaltCodeList
                    CompanyWiseTaxEditForm.myHsnCodeList = myHsnCodeList

                    newShadowForm(IndexShadow).ShadoAlign(CompanyWiseTaxEditForm)
                    CompanyWiseTaxEditForm.DGV.Focus()

                End If
            End If
        End If

        flagSave = False
        ' Ctrl+V (22), Ctrl+A (23), Ctrl+T (43) opens the editor in "vat" mode. It is shown
        ' directly, with no shadow form.
        If KeyCode = 22 Or KeyVat = 22 Or KeyVat = 23 Or KeyVat = 43 Then
            If flagSave = False Then KeyVat = KeyVat + KeyCode
            If KeyVat = 43 Then ' CTRL+SHIFT+V+A
                KeyVat = 0 : reply = MsgBox("You are Going to Change GST% using VAT%.!" & vbNewLine &
                            "Confirm.?", MsgBoxStyle.YesNo)
                If reply = vbYes Then Me.Enabled = False : CompanyWiseTaxEditForm.meLoadFrom = Me.Name : CompanyWiseTaxEditForm.meLoadAs = "vat" : CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList_ItemForm : CompanyWiseTaxEditForm.myCategCodeList = myCategCodeList : CompanyWiseTaxEditForm.mySaltCodeList = mySaltCodeList : CompanyWiseTaxEditForm.myHsnCodeList = myHsnCodeList : CompanyWiseTaxEditForm.Show() : CompanyWiseTaxEditForm.DGV.Focus()
            End If
        End If

        flagSave = False
        ' Ctrl+G (7), Ctrl+S (26), Ctrl+T (46) opens the editor in "gst" mode. The Ctrl+S in this
        ' sequence also enters the save sum above.
        If KeyCode = 7 Or KeyGST = 7 Or KeyGST = 26 Or KeyGST = 46 Then
            If flagSave = False Then KeyGST = KeyGST + KeyCode
            If KeyGST = 46 Then 'CTRL+SHIFT+G+A
                KeyGST = 0 : reply = MsgBox("You are Going to Change GST%.!" & vbNewLine &
                            "Confirm.?", MsgBoxStyle.YesNo)
                If reply = vbYes Then Me.Enabled = False : CompanyWiseTaxEditForm.meLoadFrom = Me.Name : CompanyWiseTaxEditForm.meLoadAs = "gst" : CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList_ItemForm : CompanyWiseTaxEditForm.myCategCodeList = myCategCodeList : CompanyWiseTaxEditForm.mySaltCodeList = mySaltCodeList : CompanyWiseTaxEditForm.myHsnCodeList = myHsnCodeList : CompanyWiseTaxEditForm.Show() : CompanyWiseTaxEditForm.DGV.Focus()
            End If
        End If

        flagSave = False
        ' Ctrl+R (18), Ctrl+A (19), Ctrl+T (39), Ctrl+E (44) opens the editor in "rate" mode. The
        ' fourth key is accepted because 39 is still one of the allowed states.
        If KeyCode = 18 Or keyRATE = 18 Or keyRATE = 19 Or keyRATE = 39 Then
            If flagSave = False Then keyRATE = keyRATE + KeyCode
            If keyRATE = 44 Then
                keyRATE = 0 : reply = MsgBox("You are Going to Change Rates using GST%.!" & vbNewLine &
                            "Confirm.?", MsgBoxStyle.YesNo)
                If reply = vbYes Then Me.Enabled = False : CompanyWiseTaxEditForm.meLoadFrom = Me.Name : CompanyWiseTaxEditForm.meLoadAs = "rate" : CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList_ItemForm : CompanyWiseTaxEditForm.myCategCodeList = myCategCodeList : CompanyWiseTaxEditForm.mySaltCodeList = mySaltCodeList : CompanyWiseTaxEditForm.myHsnCodeList = myHsnCodeList : CompanyWiseTaxEditForm.Show() : CompanyWiseTaxEditForm.DGV.Focus()
            End If
        End If

        ' Consumed keys are marked handled so the grid does not apply its own key behaviour to
        ' them.
        If KeyCode = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DGV.MouseWheel
        ' With no rows, there is no row to scroll to or make current.
        If DGV.Rows.Count = 0 Then Exit Sub

        Dim Index As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim mywheel As Integer = SystemInformation.MouseWheelScrollLines

        ' Only a single wheel notch (±120) moves the view; any other delta leaves the index where
        ' it is. Example: with 50 rows, index 47 and 3 scroll lines, scrolling down clamps to
        ' Math.Min(49, 50) = 49.
        Select Case e.Delta
            Case -120 ' MouseWheel Down Scroll
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, Index + mywheel)
            Case 120  'MouseWheel Up Scroll
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, Index - mywheel)
        End Select


        ' The current cell follows the top visible row in the billname column, so keyboard
        ' navigation continues from the scrolled position.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("billname")
        DGV.Focus() 'after focus Change the Row then DGV_SelectionChanged Row function Give Row index Wrong Set the Date so After Focus DGV selectedChange Funtion call
        DGV_SelectionChanged(DGV, New EventArgs())

    End Sub

End Class
