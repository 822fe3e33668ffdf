' Handles keyboard and mouse-wheel input for the ledger list grid. Each key press is dispatched by
' its character code: Ctrl shortcuts open child forms, start printing, cycle the hidden-ledger
' mode or cycle the search mode. Other typed characters build a search string in lblSearch, which
' becomes a DataView filter over tempDt appended to the base filter held in sql; the grid, row
' count and Dr/Cr totals are then refreshed from that filter. The + - * / keys set the check flag
' in both the grid and tempDt, and wheel scrolling moves the visible rows and the current cell
' together.
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic.Strings

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim asciiCode As Integer
        Dim county As Object

        ' The KeyChar is reduced to its character code, so Ctrl shortcuts arrive as control codes:
        ' Ctrl+P is 16, Ctrl+R is 18, Ctrl+G is 7 and Ctrl+Y is 25.
        asciiCode = Asc(e.KeyChar)
        county = 0
        JetLoadModule.JetLoad_KeyDown(asciiCode, sender, Me)
        Dim slen As Short
        ' Ctrl+P prints directly unless the form was opened as "multiprint"; that case and Ctrl+R
        ' fall through to the multiprint branch further down.
        If asciiCode = 16 And (myRecord <> "multiprint") Then
            pbPrint_Click(pbPrint, New System.EventArgs)
        ElseIf asciiCode = Keys.Tab Then
            ' Tab opens an interest form for the current row's ledger while this form stays
            ' disabled. The new form is stored in a slot of the shared arrays, one past the
            ' previous intIndex.
            AllLedgerIDX = DGV.CurrentRow.Index
            LedgerIdSearch = DGV("id", DGV.CurrentRow.Index).Value
            Single_ledgerid = DGV("id", DGV.CurrentRow.Index).Value
            Me.Enabled = False
            intIndex = intIndex + 1
            newInterestForm(intIndex) = New InterestForm
            newInterestForm(intIndex).myWork = "ledger"
            newInterestForm(intIndex).meCallFrom = Me
            newInterestForm(intIndex).meFocusTo = DGV
            newInterestForm(intIndex).myLedgerId = Single_ledgerid
            newInterestForm(intIndex).myLedgerName = DGV("lname", DGV.CurrentRow.Index).Value
            newInterestForm(intIndex).myLedgerCity = DGV("city", DGV.CurrentRow.Index).Value
            newInterestForm(intIndex).myLedgerLoadAs = "All"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newInterestForm(intIndex))
            ' The date range is copied from this form's filter boxes before Check_Dates runs, so
            ' that check sees these dates.
            newInterestForm(intIndex).txtDateFrom.Text = txtFiltFrom.Text
            newInterestForm(intIndex).txtDateTo.Text = txtFiltTo.Text
            newInterestForm(intIndex).Check_Dates()
        ElseIf asciiCode = 6 Then 'CTRL+F
            ' Ctrl+F cycles the search mode. When ledger codes are in use the order is C to A, A
            ' to L, then anything else to C; when AskLedgerCode is "N" only A and L alternate, and
            ' any other value moves to A.
            If setupmodule.Setting.AskLedgerCode <> "N" Then
                If uset_LedgerIndex = "C" Then
                    Label3.Text = "Search AnWh.["
                    UpdateUserSetting(usid, "mf1", 5, 1, "A")
                    GetUserSetting(usid)
                    ' fldName is scode only when uset_LedgerIndex is "C"; "L", "A" and any other
                    ' value all map to lname.
                    fldName = IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname")))
                    updateAlllist()
                ElseIf uset_LedgerIndex = "A" Then
                    Label3.Text = "Search Name.["
                    UpdateUserSetting(usid, "mf1", 5, 1, "L")
                    GetUserSetting(usid)
                    fldName = IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname")))
                    updateAlllist()
                Else
                    Label3.Text = "Search Code.["
                    UpdateUserSetting(usid, "mf1", 5, 1, "C")
                    GetUserSetting(usid)
                    fldName = IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname")))
                    updateAlllist()
                End If
            Else
                If uset_LedgerIndex = "A" Then
                    Label3.Text = "Search Name.["
                    UpdateUserSetting(usid, "mf1", 5, 1, "L")
                    GetUserSetting(usid)
                    fldName = IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname")))
                    updateAlllist()
                Else
                    Label3.Text = "Search AnWh.["
                    UpdateUserSetting(usid, "mf1", 5, 1, "A")
                    GetUserSetting(usid)
                    fldName = IIf(uset_LedgerIndex = "L", "lname", IIf(uset_LedgerIndex = "C", "scode", IIf(uset_LedgerIndex = "A", "lname", "lname")))
                    updateAlllist()
                End If
            End If
            ' The typed search text is cleared on every mode change, so the new mode starts from
            ' an empty string.
            lblSearch.Text = ""
        ElseIf asciiCode = 16 And (myRecord = "multiprint") Or (asciiCode = 18) Then
            ' The footer, search panel and grid are disabled while the multiprint shadow is up, so
            ' typing goes only to txtPage.
            PanelFooter.Enabled = False
            panelSearch.Enabled = False
            DGV.Enabled = False
            Shadow("multiprint")
            txtPage.Focus()
        ElseIf asciiCode = 7 Then
            ' Appending String.Empty turns a Nothing myHides into "". The mode cycles NO to ONLY
            ' to YES and back to NO, and any other value starts at ONLY; FillDGV then reloads the
            ' grid.
            If Trim(myHides + String.Empty) = "NO" Then
                myHides = "ONLY"
            ElseIf Trim(myHides + String.Empty) = "ONLY" Then
                myHides = "YES"
            ElseIf Trim(myHides + String.Empty) = "YES" Then
                myHides = "NO"
            Else
                myHides = "ONLY"
            End If
            FillDGV()
        ElseIf asciiCode = 25 Then 'CTRL+Y
            ' Ctrl+Y opens an ISP form in edit mode for the current ledger. FillMe runs before
            ' Show, so the form is shown with its data already loaded.
            Me.Enabled = False
            ISPindex = ISPindex + 1
            newISPForm(ISPindex) = New ISPForm
            newISPForm(ISPindex).meLoadAs = "edit"
            newISPForm(ISPindex).meLoadFrom = Me
            newISPForm(ISPindex).myPartyCode = DGV("id", DGV.CurrentRow.Index).Value
            newISPForm(ISPindex).lblTitle.Text = "LEDGER NAME : " & DGV("lname", DGV.CurrentRow.Index).Value
            newISPForm(ISPindex).FillMe()
            newISPForm(ISPindex).Show()
            newISPForm(ISPindex).txtPlan.Focus()
        End If

        ' The codes listed are the shortcuts above, the tick keys + - * /, Tab, Enter and Esc.
        If asciiCode <> 16 _
            And asciiCode <> 42 And asciiCode <> 43 And asciiCode <> 45 _
            And asciiCode <> 47 And asciiCode <> 7 And asciiCode <> 25 _
            And asciiCode <> 9 And asciiCode <> 13 And asciiCode <> 27 _
            And asciiCode <> 6 Then

            ' Backspace drops the last search character and is still followed by a refilter, so
            ' the list widens again as text is removed.
            If asciiCode = 8 Then
                slen = Len(lblSearch.Text)
                If slen > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, slen - 1)
                End If
            ElseIf asciiCode <> Keys.Escape And asciiCode <> Keys.Enter And asciiCode <> Keys.Menu And asciiCode <> 37 And asciiCode <> 39 And asciiCode <> 91 Then
                ' % ' and [ stay out: the view's LIKE filter below, which does not double quotes, reads them as pattern or quote characters.
                lblSearch.Text = lblSearch.Text & Chr(asciiCode)
            End If
            ' Every non-excluded key, backspace included, rebuilds whereQuery from the full search
            ' text. It starts with AND because it is appended to the base filter in sql.
            If asciiCode <> Keys.Escape And asciiCode <> Keys.Enter And asciiCode <> Keys.Menu And asciiCode <> 37 And asciiCode <> 39 And asciiCode <> 91 Then
                Dim whereQuery As String = String.Empty
                Dim dvLedger As DataView
                Try
                    If uset_LedgerIndex = "L" Then
                        ' In name mode, text containing spaces is split into words. The first word
                        ' must start lname and each later word must start a word inside it, so
                        ' "RAM KU" gives lname like 'RAM%' and lname like '% KU%'.
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                Dim wordLimit As Integer = Len(lblSearch.Text)
                                ' The bound is the text length, not the word count. Indexing past
                                ' the last word throws, and the empty Catch ends the loop with one
                                ' clause already built per word.
                                For i As Integer = 0 To wordLimit
                                    Dim word As String = Split(lblSearch.Text, " ")(i)
                                    If i = 0 Then
                                        whereQuery = whereQuery & " and (lname like '" & word & "%') "
                                    Else
                                        whereQuery = whereQuery & " and (lname like '% " & word & "%') "
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Else
                            ' A single word matches the start of either lname or mailnam,
                            ' upper-cased.
                            whereQuery = " AND (lname like '" & UCase(lblSearch.Text) & "%' OR mailnam like '" & UCase(lblSearch.Text) & "%') "
                        End If
                        dvLedger = New DataView(tempDt, sql & whereQuery, "lname", DataViewRowState.CurrentRows)
                    ElseIf uset_LedgerIndex = "C" Then
                        ' Code mode matches only a prefix of scode, and its results are sorted by
                        ' scode.
                        whereQuery = " AND (scode like '" & UCase(lblSearch.Text) & "%') "
                        dvLedger = New DataView(tempDt, sql & whereQuery, "scode", DataViewRowState.CurrentRows)
                    Else
                        ' The A mode matches anywhere. Its first word may appear inside lname, and
                        ' without spaces the text may appear anywhere in lname, mailnam or scode.
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For i As Integer = 0 To Len(lblSearch.Text)
                                    Dim word As String = Split(lblSearch.Text, " ")(i)
                                    If i = 0 Then
                                        whereQuery = whereQuery & " and (lname like '%" & word & "%') "
                                    Else
                                        whereQuery = whereQuery & " and (lname like '% " & word & "%') "
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Else
                            whereQuery = " AND (lname like '%" & UCase(lblSearch.Text) & "%' OR mailnam like '%" & UCase(lblSearch.Text) & "%' OR scode like '%" & UCase(lblSearch.Text) & "%') "
                        End If
                        dvLedger = New DataView(tempDt, sql & whereQuery, "lname", DataViewRowState.CurrentRows)
                    End If
                Catch ex As Exception
                    ' If building the view fails, this looser contains filter over lname and
                    ' mailnam is used instead.
                    whereQuery = " AND (lname like '%" & UCase(lblSearch.Text) & "%' OR mailnam like '%" & UCase(lblSearch.Text) & "%') "
                    dvLedger = New DataView(tempDt, sql & whereQuery, "lname", DataViewRowState.CurrentRows)
                End Try
                If dvLedger.Count > 0 Then
                    ' Only the FieldList columns are copied into a new table for the grid, so the
                    ' grid no longer shares rows with tempDt.
                    DGV.DataSource = dvLedger.ToTable(False, FieldList)
                    lblCount.Text = DGV.Rows.Count
                    Dim sumDebit As Double = 0
                    Dim sumCredit As Double = 0
                    ' Compute returns DBNull when no row matches the filter plus the balance type,
                    ' and that case gives 0. Debit and credit totals use the same whereQuery as
                    ' the visible rows.
                    sumDebit = If(Not IsDBNull(tempDt.Compute("sum(balance)", sql + whereQuery + " and baltype='Dr'")), tempDt.Compute("sum(balance)", sql + whereQuery + " and baltype='Dr'"), 0)
                    lblTotalDebit.Text = Format(sumDebit, setupmodule.currencyFormat)

                    sumCredit = If(Not IsDBNull(tempDt.Compute("sum(balance)", sql + whereQuery + " and baltype='Cr'")), tempDt.Compute("sum(balance)", sql + whereQuery + " and baltype='Cr'"), 0)
                    lblTotalCredit.Text = Format(sumCredit, setupmodule.currencyFormat)

                Else
                    ' With no match the grid keeps its previous rows and the text stays in
                    ' lblSearch, so a backspace can shorten it.
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    slen = Len(lblSearch.Text)
                End If
            End If
        End If
        If asciiCode = 43 Then '+
            ' The flag is also written to every tempDt row with this id, because the grid holds a
            ' copy and later refilters rebuild it from tempDt.
            DGV("check", DGV.CurrentRow.Index).Value = True
            Dim foundRows() As DataRow
            foundRows = tempDt.Select("id='" & DGV("id", DGV.CurrentRow.Index).Value & "'", "")
            For i As Integer = 0 To foundRows.Length - 1
                foundRows(i)("check") = True
            Next
            ' The cursor advances one row so repeated + presses tick successive ledgers. On the
            ' last row it stays put.
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If

        End If
        If asciiCode = 45 Then '-
            ' Minus mirrors plus: it clears the flag in the grid and in tempDt, then moves down
            ' one row.
            DGV("check", DGV.CurrentRow.Index).Value = False
            Dim foundRows() As DataRow
            foundRows = tempDt.Select("id='" & DGV("id", DGV.CurrentRow.Index).Value & "'", "")
            For i As Integer = 0 To foundRows.Length - 1
                foundRows(i)("check") = False
            Next
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' * ticks and / clears every row. tempDt is updated in full, including rows the current
        ' filter hides.
        If asciiCode = 42 Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = True
            Next
            For Each row As DataRow In tempDt.Rows
                row("check") = True
            Next
        ElseIf asciiCode = 47 Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next
            For Each row As DataRow In tempDt.Rows
                row("check") = False
            Next
        End If
        If asciiCode = 0 Then
            e.Handled = True
        End If

    End Sub
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        Dim firstRow As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim lines = SystemInformation.MouseWheelScrollLines
        Try
            Dim x As Integer = e.Delta
            ' A single wheel notch reports a delta of ±120 and other deltas are ignored. With
            ' firstRow 10 and 3 scroll lines, a notch down gives 13, while a notch up from 1 is
            ' held at 0.
            If x = -120 Then
                ' Scroll down
                DGV.FirstDisplayedScrollingRowIndex = firstRow + lines
            ElseIf x = 120 Then
                ' Scroll up
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, firstRow - lines)
            End If
        Catch ex As Exception
        End Try
        If DGV.Rows.Count > 0 Then
            ' The current cell follows the top visible row, and DGV_SelectionChanged is called
            ' directly so anything tied to the selection refreshes.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If
    End Sub
End Class
