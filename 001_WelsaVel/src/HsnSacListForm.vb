' Shows HSN/SAC records from the shared hsnDt table in a grid and lets the user narrow them by
' typing. It either hands the chosen record back to the form that opened the list, or opens
' HsnSacEntryForm to add or modify a record, and it also deletes records. Before calling
' load_HSNLIST, the caller sets meCallFrom and loadFor. meCallFrom picks which form receives
' values on Enter or Esc. loadFor set to "selecthsn" adds a checkbox column, so several records
' can be picked and returned as one comma-joined list of nid values. Child dialogs sit over a
' ShadowForm held in newShadowForm(IndexShadow), so every return path closes that slot first and
' then decrements IndexShadow and hsnIndex.
Imports System.Data.OleDb
Public Class HsnSacListForm
    ''' <summary>
    ''' Compared against the Name of the calling form to decide which branch of DGV_KeyDown and
    ''' selectGroupAll writes results back; the GST detail caller is matched by the literal
    ''' "GSTdetailsForm" instead.
    ''' </summary>
    Public meCallFrom As String
    Public meFocusTo As Object
    ''' <summary>
    ''' loadFor "selecthsn" switches on checkbox multi-select; "selectgroup" and "maingroup" block
    ''' F2 and F3, and "selectgroup" also keeps the space key out of the search text.
    ''' </summary>
    Public loadFor, GroupCodeList, GroupNameList As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' The form is parented to MainMdi as soon as it is built, so it opens inside the main MDI
        ' window.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Sub load_HSNLIST()
        Dim colpos As Integer = 0
        ' Everything below reads hsnDt as it stands after DataTable_HSNSAC returns.
        DataTable_HSNSAC()
        ' With no records there is nothing to pick, so the entry form is opened straight away in
        ' "new" mode, exactly as F2 does, and this list is disabled behind it.
        If hsnDt.Rows.Count = 0 Then
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm()
            HsnSacEntryForm.meLoadFrom = Me
            HsnSacEntryForm.meLoadAs = "new"
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(HsnSacEntryForm)
            Call HsnSacEntryForm.Load_Detail()
            Me.Enabled = False
        Else
            Dim itmView As New DataView()
            ' An empty filter and sort give a view of every current row, which also resets any
            ' search filter applied earlier by DGV_KeyPress.
            itmView = New DataView(hsnDt, "", "", DataViewRowState.CurrentRows)
            Me.DGV.DataSource = itmView
            ' All bound columns are hidden first, so only the columns made visible below appear.
            For i As Integer = 0 To Me.DGV.ColumnCount - 1
                Me.DGV.Columns(i).Visible = False
            Next

            If loadFor = "selecthsn" Then
                ' In multi-select mode an unbound checkbox column named "check" is added and shown
                ' at display position 0.
                Dim txtCol As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                txtCol.Name = "check"
                Me.DGV.Columns.Add(txtCol)
                Me.DGV.Columns("check").Visible = True
                Me.DGV.Columns("check").Width = 30
                Me.DGV.Columns("check").DisplayIndex = colpos
                ' The 30-pixel checkbox column takes its width out of the code column, so the grid
                ' columns still line up with the header labels.
                Me.DGV.Columns("code").Width = lblCodeHed.Width - 30
            Else
                Me.DGV.Columns("code").Width = lblCodeHed.Width
            End If
            ' colpos is advanced whether or not the checkbox exists, so in both modes code lands
            ' at display index 1, details at 2 and gst at 3.
            colpos += 1
            Me.DGV.Columns("code").Visible = True
            Me.DGV.Columns("code").DisplayIndex = colpos
            colpos += 1
            Me.DGV.Columns("details").Visible = True
            Me.DGV.Columns("details").Width = lblDetails.Width
            Me.DGV.Columns("details").DisplayIndex = colpos

            colpos += 1

            Me.DGV.Columns("gst").Visible = True
            Me.DGV.Columns("gst").Width = lblGst.Width
            Me.DGV.Columns("gst").DisplayIndex = colpos
            ' GST rates are right-aligned, like the other numbers in the grid.
            Me.DGV.Columns("gst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Me.DGV.Columns("gst").DefaultCellStyle.Format = Format("0.00", "")
        End If
        DGV.Refresh()
        If DGV.RowCount > 0 Then
            ' Puts the cursor on the first row's code cell, so Enter and the search work without a
            ' click.
            DGV.CurrentCell = DGV.Rows(0).Cells("code")
            ' The count is shown only when rows exist, so an empty table leaves Label4 unchanged.
            Label4.Text = "] " & CStr(Me.DGV.Rows.Count)
        End If
    End Sub

    Private Sub HsnSacListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call align()
        lblSearch.Text = ""
        DGV.BackgroundColor = Me.BackColor
    End Sub
    Private Sub align()
        Me.Width = 605
        Me.Height = 425
        ' Centres the form in the main area; "/" gives a Double that is rounded on assignment, for
        ' example mainwidth 1200 gives (1200-605)/2 = 297.5, which becomes 298.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        ' Places the search panel at the bottom of panelMain, one pixel lower than flush.
        panelSearch.Top = panelMain.Height - panelSearch.Height + 1
        lblSearch.Text = ""

        Me.DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(Me.DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor,
                                           "Verdana", Color.Blue, Color.DarkGreen, Color.White, 3)
        ' Alternate rows use the form colour darkened by 10 on each channel, for example a back
        ' colour of (240,240,240) gives (230,230,230).
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor =
            ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
    End Sub
    Private Sub DGV_KeyDown(sender As System.Object, EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        Dim KeyCode As Short = EventArgs.KeyCode
        ' Up, Down, PageUp and PageDown are left entirely to the grid's own navigation.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 33 Or KeyCode = 34 Then Exit Sub
        ' From here on, any statement that throws, such as one reading CurrentRow on an empty
        ' grid, is skipped and the handler carries on with the next line.
        On Error Resume Next
        If KeyCode = 13 Then   'ENTER 
            If DGV.Rows.Count = 0 Then
                MsgBox("Please select any record then press enter", vbCritical)
            Else
                ' In multi-select mode Enter returns every ticked row, not the current row.
                If loadFor = "selecthsn" Then
                    Call selectGroupAll()
                ElseIf meCallFrom = "GSTdetailsForm" Then
                    ' Each hand-back copies the row's nid, code and GST rate into the caller,
                    ' re-enables it, moves focus there, and then closes this form and its shadow.
                    newGSTDetailForm(gIndex).myHsnId = DGV.Item("nid", DGV.CurrentRow.Index).Value
                    newGSTDetailForm(gIndex).myHsnCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                    ' Appending String.Empty turns a DBNull cell into "", so Val yields 0 instead
                    ' of failing.
                    newGSTDetailForm(gIndex).myHsnGst = Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty)
                    newGSTDetailForm(gIndex).txtHsnSac.Text = DGV.Item("code", DGV.CurrentRow.Index).Value
                    ' A positive rate marks the line "Taxable" and zero marks it "Exempted"; for
                    ' example "18" gives Taxable and an empty cell gives Exempted.
                    If Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty) > 0 Then
                        newGSTDetailForm(gIndex).txtTaxType.Text = "Taxable"
                    Else
                        newGSTDetailForm(gIndex).txtTaxType.Text = "Exempted"
                    End If
                    newGSTDetailForm(gIndex).txtTax.Text = Format(Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                    newGSTDetailForm(gIndex).Enabled = True

                    newGSTDetailForm(gIndex).txtQty.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    ' The shadow at the current IndexShadow must be closed before the counter
                    ' drops, otherwise the slot below, which belongs to another dialog, would be
                    ' targeted.
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1

                ElseIf meCallFrom = mainform.Name Then
                    ' The record with nid 1, code "0000", details "OTHERS" and a zero rate cannot
                    ' be edited; DGV_RowPostPaint paints that same nid in red.
                    If Me.DGV.Item("nid", DGV.CurrentRow.Index).Value = 1 And
                        Me.DGV.Item("code", DGV.CurrentRow.Index).Value = "0000" And
                        Me.DGV.Item("details", DGV.CurrentRow.Index).Value = "OTHERS" And
                        Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty) = 0 Then

                        MsgBox("Not Allowed")
                        Exit Sub
                    End If
                    ' Opened from the main menu, Enter edits the current row: HsnSacEntryForm gets
                    ' its nid and "modify" mode, and this list stays disabled until that form
                    ' returns.
                    IndexShadow += 1
                    newShadowForm(IndexShadow) = New ShadowForm()
                    HsnSacEntryForm.myNid = Me.DGV.Item("nid", DGV.CurrentRow.Index).Value
                    HsnSacEntryForm.meLoadFrom = Me
                    HsnSacEntryForm.meLoadAs = "modify"
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(HsnSacEntryForm)
                    HsnSacEntryForm.Load_Detail()
                    Me.Enabled = False

                ElseIf meCallFrom = itemeditform.Name Then
                    ' The item editor receives the nid in myHsnCode and the code text in
                    ' txtHSNSAC.
                    itemeditform.myHsnCode = DGV.Item("nid", DGV.CurrentRow.Index).Value
                    itemeditform.txtHSNSAC.Text = DGV.Item("code", DGV.CurrentRow.Index).Value
                    itemeditform.myGSTpercent = Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty)
                    ' Tax fields are filled only when an item is being added, so an existing item
                    ' keeps its own tax figures.
                    If itemeditform.meLoadAs = "itemadd" Then

                        If Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty) = 0 Then
                            itemeditform.txtGstType.Text = "Exempted"

                        Else
                            itemeditform.txtGstType.Text = "Taxable"
                        End If

                        itemeditform.txtIGSt.Text = Format(Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty), "0.00")

                        If itemeditform.TxtVatGST.Visible = False Then
                            ' When TxtVatGST is hidden, IGST is split evenly into CGST and SGST,
                            ' for example 18 gives 9.00 and 9.00, and 5 gives 2.50 and 2.50.
                            itemeditform.txtCgst.Text = Format((Val(itemeditform.txtIGSt.Text) / 2), "0.00")
                            itemeditform.txtSgst.Text = Format((Val(itemeditform.txtIGSt.Text) / 2), "0.00")
                        End If

                    End If

                    itemeditform.Enabled = True
                    itemeditform.txtHSNSAC.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = newgroupform.Name Then
                    newgroupform.myHsnCode = DGV.Item("nid", DGV.CurrentRow.Index).Value
                    newgroupform.txtHSNSAC.Text = DGV.Item("code", DGV.CurrentRow.Index).Value
                    newgroupform.myGSTpercent = Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty)

                    newgroupform.Enabled = True
                    newgroupform.txtHSNSAC.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = CompanyWiseTaxEditForm.Name Then
                    CompanyWiseTaxEditForm.myHsnCode = DGV.Item("nid", DGV.CurrentRow.Index).Value
                    CompanyWiseTaxEditForm.txtHSN.Text = DGV.Item("code", DGV.CurrentRow.Index).Value
                    CompanyWiseTaxEditForm.myHsnGST = Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty)

                    CompanyWiseTaxEditForm.Enabled = True
                    CompanyWiseTaxEditForm.txtHSN.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = RateListform.Name Then
                    RateListform.myHsnCode = DGV.Item("nid", DGV.CurrentRow.Index).Value
                    RateListform.txtHSNSAC.Text = DGV.Item("code", DGV.CurrentRow.Index).Value
                    RateListform.myGSTpercent = Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty)

                    RateListform.Enabled = True
                    RateListform.txtHSNSAC.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                End If
            End If

        ElseIf KeyCode = 27 Then
            ' Esc in multi-select mode returns an empty list and makes the caller reload, so its
            ' HSN filter is cleared.
            If loadFor = "selecthsn" Then
                If meCallFrom = itemform.Name Then
                    newItemListForm(ifIndex).myHsnCodeList = ""
                    newItemListForm(ifIndex).Enabled = True
                    newItemListForm(ifIndex).ItemList_grid()
                    newItemListForm(ifIndex).DGV.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = RateListform.Name Then
                    RateListform.myHsnCodeList = ""
                    RateListform.Enabled = True
                    RateListform.load_RateList()
                    RateListform.DGV.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = StockStatusForm.Name Then
                    StockStatusForm.myHsnCodeList = ""
                    StockStatusForm.Enabled = True
                    StockStatusForm.updateAlllist()
                    StockStatusForm.DGV.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                End If
            Else
                ' Plain Esc returns to the caller without a selection; focus goes to the first
                ' enabled field of the GST detail form.
                If meCallFrom = "GSTdetailsForm" Then
                    newGSTDetailForm(gIndex).Enabled = True
                    If newGSTDetailForm(gIndex).txtEntryNo.Enabled = True Then
                        newGSTDetailForm(gIndex).txtEntryNo.Focus()
                    ElseIf newGSTDetailForm(gIndex).txtType.Enabled = True Then
                        newGSTDetailForm(gIndex).txtType.Focus()
                    Else
                        newGSTDetailForm(gIndex).VisibleText(False)
                        newGSTDetailForm(gIndex).DGV.Focus()
                    End If
                    ' These two branches close the instance held at newHSNSACList(hsnIndex), where
                    ' the other branches close Me.
                    newHSNSACList(hsnIndex).Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = mainform.Name Then
                    ' Going back to the main menu reloads its frame and re-enables mainform.
                    loadframe()
                    mainform.Activate()
                    mainform.Enabled = True
                    newHSNSACList(hsnIndex).Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = itemeditform.Name Then
                    ' Cancelling from these editors sets their HSN id back to "1", the protected
                    ' default record.
                    itemeditform.myHsnCode = "1"
                    itemeditform.Enabled = True
                    itemeditform.txtItemType.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meCallFrom = (newgroupform.Name) Then
                        newgroupform.myHsnCode = "1"
                        newgroupform.Enabled = True
                        newgroupform.txtItemType.Focus()
                        Me.Close()
                        hsnIndex -= 1
                        newShadowForm(IndexShadow).Close()
                        IndexShadow -= 1
                ElseIf meCallFrom = (CompanyWiseTaxEditForm.Name) Then
                    CompanyWiseTaxEditForm.myHsnCode = "1"
                    CompanyWiseTaxEditForm.Enabled = True
                    CompanyWiseTaxEditForm.txtInexCg.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1

                ElseIf meCallFrom = RateListform.Name Then
                    RateListform.myHsnCode = "1"
                    RateListform.Enabled = True
                    RateListform.txtItemType.Focus()
                    Me.Close()
                    hsnIndex -= 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                End If
            End If

        ElseIf loadFor = "selecthsn" Then
            ' Numeric keypad keys work the checkboxes: + ticks, - unticks and space toggles, each
            ' then moving down one row unless already on the last row; * ticks all rows and /
            ' unticks all rows.
            If KeyCode = 107 Then
                Me.DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    Me.DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    Me.DGV.Focus()
                End If
            End If
            If KeyCode = 109 Then
                Me.DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    Me.DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    Me.DGV.Focus()
                End If
            End If

            If KeyCode = 32 Then
                If Me.DGV("check", DGV.CurrentRow.Index).Value = True Then
                    Me.DGV("check", DGV.CurrentRow.Index).Value = False
                Else
                    Me.DGV("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    Me.DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    Me.DGV.Focus()
                End If
            End If
            If KeyCode = 106 Then
                For j As Integer = 0 To DGV.Rows.Count - 1
                    Me.DGV.Rows(j).Cells("check").Value = True
                Next
            ElseIf KeyCode = 111 Then
                For j As Integer = 0 To DGV.Rows.Count - 1
                    Me.DGV.Rows(j).Cells("check").Value = False
                Next

            End If

        End If

        ' F2 opens the entry form in "new" mode over a new shadow and disables this list until the
        ' entry form returns.
        If KeyCode = 113 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then ' F2 /new
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm()
            HsnSacEntryForm.meLoadFrom = Me
            HsnSacEntryForm.meLoadAs = "new"
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(HsnSacEntryForm)
            Call HsnSacEntryForm.Load_Detail()
            Me.Enabled = False


        ElseIf KeyCode = 114 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then ' F3 /Modify
            ' F3 applies the same protection of the default record as Enter does from the main
            ' menu.
            If Me.DGV.Item("nid", DGV.CurrentRow.Index).Value = 1 And
                Me.DGV.Item("code", DGV.CurrentRow.Index).Value = "0000" And
                Me.DGV.Item("details", DGV.CurrentRow.Index).Value = "OTHERS" And
                Val(DGV.Item("gst", DGV.CurrentRow.Index).Value & String.Empty) = 0 Then

                MsgBox("Not Allowed")
                Exit Sub
            End If
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm()
            HsnSacEntryForm.myNid = Me.DGV.Item("nid", DGV.CurrentRow.Index).Value
            HsnSacEntryForm.meLoadFrom = Me
            HsnSacEntryForm.meLoadAs = "modify"
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(HsnSacEntryForm)
            HsnSacEntryForm.Load_Detail()
            Me.Enabled = False
        ElseIf KeyCode = 35 Then 'end
            ' End selects the last row and puts the current cell on its code column; Home goes to
            ' the first row.
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("code")
            DGV.Focus()
        ElseIf KeyCode = 36 Then 'home
            DGV.CurrentCell = DGV.Rows(0).Cells("code")
            DGV.Focus()
        ElseIf KeyCode = 46 Then 'DEL FOR DELETE
            ' Delete runs through Delete_Id, which confirms the action and refuses codes that
            ' items still use.
            Call Delete_Id()
        End If

        ' Handled stays False, so the grid still runs its own handling of the key after this.
        EventArgs.Handled = False
    End Sub

    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        ' In multi-select mode a click on any cell toggles the current row's checkbox.
        If loadFor = "selecthsn" Then
            If Me.DGV("check", DGV.CurrentRow.Index).Value = True Then
                Me.DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                Me.DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        '''''''''''' FOR SEARCHING'''''''''''''

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' The operator characters that drive the checkbox keys in KeyDown are not added to the
        ' search text.
        If ((loadFor = "selectgroup" And KeyAscii = 32) Or KeyAscii = 42 Or KeyAscii = 45 Or KeyAscii = 43 Or KeyAscii = 47) Then Exit Sub
        If KeyAscii = 13 Then Exit Sub
        If KeyAscii = 27 Then Exit Sub


        Dim x As Integer

        ' Backspace drops the last search character, and the search below then re-runs on the
        ' shorter text; an empty search matches every row.
        If KeyAscii = 8 Then
            x = Len(lblSearch.Text)
            If x > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, x - 1)
            End If
        ElseIf KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 39 Or
        KeyAscii = 18 Or KeyAscii = 91 Then
        ' %, ' and [ stay out: the view's LIKE filter below reads them as pattern or quote characters.
        Else
            ' Search text is kept in upper case and shown in lblSearch as it is typed.
            lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))

        End If

        'Searching
        If KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 39 Or
        KeyAscii = 18 Or KeyAscii = 91 Then
        Else
            Dim str As String = String.Empty
            Dim itmView As DataView
            ' Code must start with the text, while details only need to contain it; for example
            ' "84" gives code like '84%' OR details like '%84%', and "*" is bracketed so it
            ' matches literally.
            str = " (code like '" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR details like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "

            itmView = New DataView(hsnDt, str, "", DataViewRowState.CurrentRows)

            ' The grid switches to the filtered view only when the search finds something.
            If (itmView.Count > 0) Then
                DGV.DataSource = itmView
                Label4.Text = "]" & CStr(DGV.Rows.Count)

            Else
                ' With no match, the grid keeps its previous rows, a "Not found" message is shown,
                ' and the last typed character is removed so lblSearch still matches the rows
                ' shown; for example "84Z" falls back to "84".
                MessageForm.meLoadFrom = Me
                MessageForm.meFocusTo = DGV
                MessageForm.msg1 = "Sorry !"
                MessageForm.msg2 = Trim(lblSearch.Text)
                MessageForm.msg3 = "Not found"
                MessageForm.Show()
                x = Len(lblSearch.Text)
                If x > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, x - 1)
                End If
            End If

        End If

    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
    End Sub
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Rows whose nid is 1, the protected default record, are drawn in red.
        If Val(DGV.Rows(e.RowIndex).Cells("nid").Value & String.Empty) = 1 Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
        End If
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' While the grid has focus, the main window's status strip lists the command keys.
        mainMdi.ssCommand.Text = "F2-New,  F3-Modify,  DEL-Delete"
    End Sub
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        mainMdi.ssCommand.Text = ""
    End Sub


    Private Sub Delete_Id()
        ' A code still used by records in the items table cannot be deleted: this form is disabled
        ' and StopForm explains why over WaitShadow, then returns focus to the grid.
        If CheckOldRecord("items", "hsn", DGV.Item("nid", DGV.CurrentRow.Index).Value.ToString, 2) = True Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblMsg1.Text = "You Can't Delete this HSN/SAC"
            StopForm.lblMsg2.Text = "This Code is Assign to"
            StopForm.lblMsg3.Text = "Some Items!"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
        Else
            reply = MsgBox("Confirm Delete?", vbYesNo)
            If reply = vbYes Then
                ' The row is deleted by its nid as a parameter, and Finally closes the connection
                ' even if the command throws.
                Dim itmDelete As OleDbConnection = New OleDbConnection
                itmDelete.ConnectionString = connectionString
                itmDelete.Open()
                Try
                Dim cmdDelete As New OleDbCommand()
                With cmdDelete
                    .Connection = itmDelete
                    .CommandText = "delete from hsnMst where nid=?"
                    .Parameters.AddWithValue("@nid", DGV.Item("nid", DGV.CurrentRow.Index).Value)
                    .ExecuteNonQuery()
                End With
                Finally
                    itmDelete.Close()
                End Try
                ' The list is rebuilt after deleting; if the table is now empty, load_HSNLIST
                ' opens the entry form in "new" mode.
                load_HSNLIST()
            End If
        End If
    End Sub

    Private Sub selectGroupAll()
        Dim codeList As String = String.Empty
        ' Joins the nid of every ticked row with commas and strips the trailing comma, for example
        ' ticked nids 3, 7 and 12 give "3,7,12"; with nothing ticked the list stays empty.
        For j As Integer = 0 To DGV.Rows.Count - 1
            If Me.DGV("check", j).Value = True Then
                codeList = codeList & DGV.Item("nid", j).Value & ","

            End If
        Next
        If codeList.Length > 1 Then codeList = Mid(codeList, 1, Len(codeList) - 1)
        ' The list goes to the item list, rate list or stock status form, each of which reloads
        ' with it; for any other caller nothing happens and this form stays open.
        If meCallFrom = itemform.Name Then
            newItemListForm(ifIndex).myHsnCodeList = CStr(codeList)
            newItemListForm(ifIndex).Enabled = True
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            Me.Close()
            hsnIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        ElseIf meCallFrom = RateListform.Name Then
            RateListform.myHsnCodeList = CStr(codeList)
            RateListform.Enabled = True
            RateListform.load_RateList()
            RateListform.DGV.Focus()
            Me.Close()
            hsnIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        ElseIf meCallFrom = StockStatusForm.Name Then
            StockStatusForm.myHsnCodeList = CStr(codeList)
            StockStatusForm.Enabled = True
            StockStatusForm.updateAlllist()
            StockStatusForm.DGV.Focus()
            Me.Close()
            hsnIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        End If

    End Sub


    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        ' Clicking the label sends F2 to the focused control, so it reaches DGV_KeyDown only while
        ' the grid has focus; the Modify and Delete labels work the same way.
        SendKeys.Send("{F2}")
    End Sub

    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{F3}")
    End Sub

    Private Sub LblDeleteCmd_Click(sender As Object, e As EventArgs) Handles LblDeleteCmd.Click
        SendKeys.Send("{DEL}")
    End Sub

    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        ' Hovering turns the close label red and enlarges its font; leaving restores the title
        ' colour and the normal font.
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub
    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Sends Esc so that closing goes through the same return-to-caller path as pressing Esc in
        ' the grid.
        SendKeys.Send("{Esc}")
    End Sub
End Class
