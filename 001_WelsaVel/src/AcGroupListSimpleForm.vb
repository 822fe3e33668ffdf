' Lets the user pick an account group from the acgroup table, either a single group that is
' written back into the form that opened this one, or, in multiselect mode, several groups whose
' codes go back as a quoted list. Callers set meLoadAs and, where needed, myGroup and meLoadFrom
' before the form loads, because Load runs align and then FillDGV, and both branch on those
' fields. FillDGV reads the table once into myDt. Each typed key then narrows a DataView over that
' table without querying again. KeyDown handles Enter and Escape, which hand the result back or
' cancel and then close this form together with ShadowForm2.
Imports System.Data.OleDb
Partial Friend Class AcGroupListSimpleForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds every group row loaded by FillDGV; searches build filtered DataViews over it, so the
    ''' rows are only reread when FillDGV runs again.
    ''' </summary>
    Dim myDt As DataTable
    ''' <summary>
    ''' Ordno codes of ticked rows in multiselect mode; as a set, ticking the same code twice keeps
    ''' one entry.
    ''' </summary>
    Dim myTicked As New System.Collections.Generic.HashSet(Of String)
    ''' <summary>
    ''' Mode string: it picks the query in FillDGV, the size and position in align, which keys act
    ''' as commands in KeyPress, and where Enter and Escape send the result.
    ''' </summary>
    Public meLoadAs$
    ''' <summary>
    ''' Value bound to the [group] parameter in type_ledger and type_tax modes; Nothing is sent as
    ''' an empty string.
    ''' </summary>
    Public myGroup As String
    ''' <summary>
    ''' In multiselect mode, names the calling form that SelectGroup and Escape hand the code list
    ''' back to; any other value leaves both with nothing to do.
    ''' </summary>
    Public meLoadFrom As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Loads the group list into myDt, binds it sorted by parnam, shows only the name column (plus
    ''' a tick column in multiselect) and puts the cursor back on the row remembered in acgrIndex.
    ''' </summary>
    Public Sub FillDGV()
        Try
            FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
            ' Alternating rows are 5 lighter per channel than the form colour; with the
            ' (230,230,150) set by align they come out as (235,235,155).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            With DGV
                .RowTemplate.Height = 30
                .Width = Me.Width - 15
                ' Fills the vertical gap between the bottom of Panel1 and the top of Panel2, less
                ' a 20-pixel margin.
                .Height = Panel2.Top - (Panel1.Top + Panel1.Height) - 20
            End With

            X = DGV.Rows.Count

            ' Clearing the columns keeps a reload from leaving earlier columns, including a
            ' previous tick column, in the grid.
            DGV.Columns.Clear()
            Dim mySql As String = ""
            ' The ledger, multiselect and fallback queries are the same and leave out the ordno
            ' codes I, J, J1, J5 and J6; the two type modes instead list only rows of one [group].
            If meLoadAs = "ledger" Or meLoadAs = "multiselect" Then
                mySql = "select ordno,parnam,cin as srno from acgroup WHERE ORDNO<>'I' and ordno<>'J' and ordno<>'J1' and ordno<>'J5' and ordno<>'J6' order by parnam "
            ElseIf meLoadAs = "type_ledger" Or meLoadAs = "type_tax" Then
                ' GROUP is a reserved SQL word, hence the brackets; OleDb binds ? markers by
                ' position, so the order of added parameters matters, not their names.
                mySql = "select ordno,parnam,cin as srno from acgroup where [group]=? order by parnam "
            Else
                mySql = "select ordno,parnam,cin as srno from acgroup WHERE ORDNO<>'I' and ordno<>'J' and ordno<>'J1' and ordno<>'J5' and ordno<>'J6' order by parnam "
            End If
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim DataAdapter As New OleDbDataAdapter(mySql, cn)
            If meLoadAs = "type_ledger" Or meLoadAs = "type_tax" Then
                DataAdapter.SelectCommand.Parameters.AddWithValue("@group", If(myGroup, String.Empty))
            End If
            myDt = New DataTable
            DataAdapter.Fill(myDt)
            cn.Close()
            Dim mydv As New DataView
            ' An empty row filter shows every loaded row, sorted by parnam like the searches that
            ' later replace this view.
            mydv = New DataView(myDt, "", "parnam", DataViewRowState.CurrentRows)
            DGV.DataSource = mydv
            ' Every data column is hidden first; ordno stays in the grid hidden, because Enter,
            ' SaveTicks and SelectGroup read it from there.
            For icol As Integer = 0 To myDt.Columns.Count - 1
                DGV.Columns(myDt.Columns(icol).ColumnName).Visible = False
            Next
            If meLoadAs = "multiselect" Then
                ' The check column is unbound, so ticks live in the grid cells. Rebinding
                ' DataSource while searching rebuilds the rows without them, so SaveTicks and
                ' RestoreTicks carry them across in myTicked.
                Dim chkCol As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                chkCol.Name = "check"
                DGV.Columns.Add(chkCol)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0
                DGV.Columns("parnam").Width = DGV.Width - 35
                DGV.Columns("parnam").Visible = True
                DGV.Columns("parnam").DisplayIndex = 1
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Else
                DGV.Columns("parnam").Visible = True
                DGV.Columns("parnam").Width = DGV.Width - 5
                DGV.Columns("parnam").DisplayIndex = 0
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            ' acgrIndex is the row saved by KeyDown. If the list has exactly that many rows, the
            ' last row is chosen; if it has more, that row itself; otherwise row 0. Example:
            ' acgrIndex 10 with 10 rows selects row 9, with 25 rows selects row 10, and both
            ' scroll so row 7 is at the top; with 5 rows, row 0 is chosen.
            If DGV.RowCount > 0 Then
                If DGV.Rows.Count = acgrIndex Then
                    DGV.CurrentCell = DGV.Rows(acgrIndex - 1).Cells("parnam")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(acgrIndex > 3, acgrIndex - 3, 0)
                ElseIf DGV.Rows.Count >= acgrIndex Then
                    DGV.CurrentCell = DGV.Rows(acgrIndex).Cells("parnam")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(acgrIndex > 3, acgrIndex - 3, 0)
                Else
                    DGV.CurrentCell = DGV.Rows(0).Cells("parnam")
                End If
                ' Called directly so the above and below counters in Label5 and Label6 are filled
                ' for the first view.
                dgv_SelectionChanged(DGV, New System.EventArgs)
            End If

            DGV.Refresh()
            DGV.Focus()
        Catch ex As Exception
            ' Any failure while loading is shown to the user as the full exception text instead of
            ' stopping the form.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the grid by the words in lblSearch, keeping ticks across the rebind, then clears the
    ''' search text so the next search starts empty.
    ''' </summary>
    Public Sub DirectSearch()
        Dim mySql As String = ""
        Try
            ' When uset_GroupIndex is "I" the first word must start the name; otherwise it may
            ' appear anywhere. Each later word must start after a space in the name.
            If uset_GroupIndex = "I" Then
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        ' The loop bound is the character count, which exceeds the word count;
                        ' indexing past the last word throws, and the empty Catch ends the loop
                        ' with the clauses built so far. Example: "CASH BA" gives (parnam like
                        ' '%CASH%') and (parnam like '% BA%'), and a trailing space adds like '%
                        ' %', which needs any space in the name.
                        For I As Integer = 0 To Len(lblSearch.Text)
                            If I = 0 Then
                                ' Quotes are doubled so they stay inside the RowFilter literal,
                                ' and * is bracketed so LIKE matches it as a plain character.
                                mySql = mySql & " (parnam like '" & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                            Else
                                mySql = mySql & " and (parnam like '% " & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    mySql = " (parnam like '" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
                End If
            Else
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        For I As Integer = 0 To Len(lblSearch.Text)
                            If I = 0 Then
                                mySql = mySql & " (parnam like '%" & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                            Else
                                mySql = mySql & " and (parnam like '% " & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    mySql = " (parnam like '%" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
                End If
            End If
        Catch ex As Exception
            ' If building the filter fails, the whole text is matched as one substring.
            mySql = " (parnam like '%" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
        End Try
        Dim mydv As New DataView(myDt, mySql, "parnam", DataViewRowState.CurrentRows)
        SaveTicks()
        DGV.DataSource = mydv
        RestoreTicks()
        Label4.Text = "] " & DGV.Rows.Count
        ' Emptying lblSearch makes the next key press start a fresh search from the full table.
        lblSearch.Text = ""
    End Sub
    Private Sub AcGroupListSimpleForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' align must run before FillDGV: FillDGV sizes the grid from the form width and shades
        ' rows from the BackColor that align sets.
        align()
        FillDGV()

        If Trim(addledgerform.txtAcGroup.Text) = "" Then
        End If

    End Sub

    ''' <summary>
    ''' Handles Enter, Escape, Home and End by key code (Keys values 13, 27, 36 and 35); the arrow
    ''' keys and Page Up/Down (38, 40, 33, 34) leave at once so the grid moves the cursor.
    ''' </summary>
    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyAscii As Short = CShort(EventArgs.KeyCode)
        Dim int1 As Object = 0

        ' Any failing statement is skipped, for example reading CurrentRow when the grid has no
        ' rows.
        On Error Resume Next
        ' Remembered so the next FillDGV can reopen the list on the same row.
        acgrIndex = DGV.CurrentRow.Index

        If KeyAscii = 38 Or KeyAscii = 40 Or KeyAscii = 33 Or KeyAscii = 34 Then Exit Sub
        ' Escape cancels. In multiselect mode it clears the caller's code list and has the caller
        ' reload; in the other modes it re-enables the opener and focuses the field the user came
        ' from.
        If KeyAscii = 27 Then
            If meLoadAs = "multiselect" Then
                If meLoadFrom = "DailyListReportForm" Then
                    DailyListReportForm.Enabled = True
                    DailyListReportForm.myAcGroupCodeList = String.Empty
                    DailyListReportForm.txtAcGroup.Text = "ALL"
                    DailyListReportForm.txtStation.Focus()
                    ShadowForm2.Close()
                    Me.Close()
                ElseIf meLoadFrom = "AllLedgerFormNew" Then
                    newAllLedgerForm(alIndex).Enabled = True
                    ShadowForm2.Close()
                    Me.Close()
                    ' Me.Close does not end this method, so the caller's reload still runs after
                    ' the form closes.
                    newAllLedgerForm(alIndex).myAcGroupCodeList = String.Empty
                    newAllLedgerForm(alIndex).updateAlllist()
                    newAllLedgerForm(alIndex).DGV.Focus()
                ElseIf meLoadFrom = "ledgeropeningbalanceform" Then
                    ledgeropeningbalanceform.Enabled = True
                    ShadowForm2.Close()
                    Me.Close()
                    ledgeropeningbalanceform.myAcGrList = String.Empty
                    ledgeropeningbalanceform.load_ledgerList()
                    ledgeropeningbalanceform.DGV.Focus()
                ElseIf meLoadFrom = "ledgerform" Then
                    newLedgerForm(ledIndex).Enabled = True
                    MyLedgerFilterClass.AcGroupCodeList = String.Empty
                    ShadowForm2.Close()
                    Me.Close()
                    newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
                    newLedgerForm(ledIndex).DGV.Focus()
                ElseIf meLoadFrom = "LedgerLabelPrntForm" Then
                    LedgerLabelPrntForm.Enabled = True
                    LedgerLabelPrntForm.myAcGroupCodeList = String.Empty
                    ShadowForm2.Close()
                    Me.Close()
                    LedgerLabelPrntForm.loadItems()
                    LedgerLabelPrntForm.DGV.Focus()
                End If
            ElseIf meLoadAs = "ledger" Then
                addledgerform.Enabled = True
                addledgerform.txtLName.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "student" Then
                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).txtAcGroup.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "type_ledger" Then
                SalePurchaseLedgerAddForm.Enabled = True
                SalePurchaseLedgerAddForm.txtUnder.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "type_tax" Then
                SalePurchaseLedgerAddForm.Enabled = True
                SalePurchaseLedgerAddForm.txtTaxUnder.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.txtFrom.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If

        If KeyAscii = 13 Then
            If meLoadAs = "multiselect" Then
                SelectGroup()
            ElseIf meLoadAs = "ledger" Then
                addledgerform.Enabled = True
                addledgerform.txtAcGroup.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                addledgerform.MyOrdno = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                ' Appending String.Empty makes the cell value text before Mid. Codes starting with
                ' D32 remove the tabControlS page and use the PAN/PASSPORT/AADHAR captions; codes
                ' starting with C1 get bank-style captions.
                If Mid(DGV.Item("ordno", DGV.CurrentRow.Index).Value & String.Empty, 1, 3) = "D32" Then
                    addledgerform.TabContol1.TabPages.Remove(addledgerform.tabControlS)
                    addledgerform.txtVatHead.Text = "PAN"
                    addledgerform.txtLstHed.Text = "PASSPORT"
                    addledgerform.txtRegHed.Text = "AADHAR"
                ElseIf Mid(DGV.Item("ordno", DGV.CurrentRow.Index).Value & String.Empty, 1, 2) = "C1" Then
                    addledgerform.txtVatHead.Text = "A/C NO."
                    addledgerform.txtLstHed.Text = "IFS CODE"
                    addledgerform.txtRegHed.Text = "MICR CODE"
                Else
                    ' The page goes back only when the control holds two pages, so a page removed
                    ' by an earlier D32 pick returns without being added twice.
                    If addledgerform.TabContol1.TabCount = 2 Then
                        addledgerform.TabContol1.TabPages.Add(addledgerform.tabControlS)
                    End If
                    addledgerform.txtVatHead.Text = "TIN NO."
                    addledgerform.txtLstHed.Text = "LST/CST"
                    addledgerform.txtRegHed.Text = "REG."
                End If
                addledgerform.txtOpening.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "student" Then
                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).txtAcGroup.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                newStudAdmForm(stdIndex).myAcGroup = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                If newStudAdmForm(stdIndex).txtClassName.Visible = True Then
                    newStudAdmForm(stdIndex).txtClassName.Focus()
                Else
                    newStudAdmForm(stdIndex).DGV.Focus()
                End If
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "type_ledger" Then
                SalePurchaseLedgerAddForm.Enabled = True
                SalePurchaseLedgerAddForm.txtUnder.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ' The ledger name is the group name plus the tax rate; Val turns a blank or
                ' non-numeric rate into 0, so "SALES" with rate "12" gives "SALES 12 %" and with
                ' an empty rate "SALES 0 %".
                SalePurchaseLedgerAddForm.txtLedger.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value & " " & Val(SalePurchaseLedgerAddForm.txtTax.Text) & " %"
                SalePurchaseLedgerAddForm.myLedgerCode = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                SalePurchaseLedgerAddForm.txtLedger.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "type_tax" Then
                SalePurchaseLedgerAddForm.Enabled = True
                SalePurchaseLedgerAddForm.txtTaxUnder.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                SalePurchaseLedgerAddForm.txtTaxLedger.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value & " " & Val(SalePurchaseLedgerAddForm.txtTax.Text) & " %"
                SalePurchaseLedgerAddForm.myTaxLedgerCode = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                SalePurchaseLedgerAddForm.txtTaxLedger.Focus()
                ShadowForm2.Close()
                Me.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                ' The group code goes to meMergeFrom and the name to the text box; focus then
                ' moves on to the target field.
                WavesMergeForm.meMergeFrom = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtFrom.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeTo = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                WavesMergeForm.btnMerge.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If

        If KeyAscii = 35 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            ' Cells(1) is parnam, because the grid's columns follow the query order ordno, parnam,
            ' srno, and the tick column is appended after them.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(1)
        End If
        If KeyAscii = 36 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells(1)

        End If

        ' The key is left unhandled, so the grid still applies its own default action for it.
        EventArgs.Handled = False

    End Sub
    ''' <summary>
    ''' Sizes the form and places it near its opener according to meLoadAs, and resets the search
    ''' text and counter labels.
    ''' </summary>
    Private Sub align()
        Me.Width = 550
        If meLoadAs = "multiselect" Then
            Me.Height = 430
            ' Sits 50 pixels in from the right of mainwidth; with mainwidth 1366 the form's left
            ' edge is at 766.
            Me.Left = mainwidth - Me.Width - 50
            Me.Top = 100
        ElseIf meLoadAs = "ledger" Then
            Me.Height = 430
            Me.Left = addledgerform.Left + 150
            Me.Top = addledgerform.Top + 100
        ElseIf meLoadAs = "type_ledger" Then
            Me.Height = 260
            ' Both type modes line up with the txtUnder column of the opener; only the vertical
            ' offset differs, 110 for the ledger field and 180 for the tax field.
            Me.Left = SalePurchaseLedgerAddForm.Left + SalePurchaseLedgerAddForm.txtUnder.Left
            Me.Top = SalePurchaseLedgerAddForm.Top + 110
        ElseIf meLoadAs = "type_tax" Then
            Me.Height = 260
            Me.Left = SalePurchaseLedgerAddForm.Left + SalePurchaseLedgerAddForm.txtUnder.Left
            Me.Top = SalePurchaseLedgerAddForm.Top + 180
        Else
            Me.Height = 430
            Me.Left = mainwidth - Me.Width - 50
            Me.Top = 100
        End If
        Me.BackColor = ColorTranslator.FromOle(RGB(230, 230, 150))
        lblSearch.Text = String.Empty
        Label5.Text = String.Empty
        Label6.Text = String.Empty
        Label5.Font = New System.Drawing.Font("Symbol", 10, FontStyle.Bold)
        Label6.Font = New System.Drawing.Font("Symbol", 10, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Typed characters build an uppercase search in lblSearch and refilter the grid as each key
    ''' arrives. In multiselect mode, + ticks and - unticks the current row, * ticks and / unticks
    ''' every shown row, and space toggles a tick while no search text is typed.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = 0
        Dim last As Short
        KeyAscii = Asc(e.KeyChar)
        ' Once search text exists, space is a search character that starts a new word. Enter and
        ' Escape never reach the search and are left to KeyDown.
        If Not ((KeyAscii = 43 And meLoadAs = "multiselect") Or (KeyAscii = 45 And meLoadAs = "multiselect") Or (KeyAscii = 42 And meLoadAs = "multiselect") Or (KeyAscii = 47 And meLoadAs = "multiselect") Or KeyAscii = 32 And meLoadAs = "multiselect" And lblSearch.Text.Length = 0) AndAlso Not KeyAscii = 13 And Not KeyAscii = 27 Then

            If KeyAscii = 8 Then            'backspace
                last = Len(lblSearch.Text)
                If last > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, last - 1)
                End If
            ElseIf KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If

            ' Backspace also passes this test, so removing a character widens the filter; emptying
            ' the text gives like '%%', which matches every non-null name.
            If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                Dim mydv As DataView
                Dim mySql As String = String.Empty
                Try
                    If uset_GroupIndex = "I" Then
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For I As Integer = 0 To Len(lblSearch.Text)
                                    If I = 0 Then
                                        mySql = mySql & " (parnam like '" & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                                    Else
                                        mySql = mySql & " and (parnam like '% " & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            mySql = " (parnam like '" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
                        End If
                    Else
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For I As Integer = 0 To Len(lblSearch.Text)
                                    If I = 0 Then
                                        mySql = mySql & " (parnam like '%" & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                                    Else
                                        mySql = mySql & " and (parnam like '% " & Split(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]"), " ")(I) & "%') "
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            mySql = " (parnam like '%" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
                        End If
                    End If
                Catch ex As Exception
                    mySql = " (parnam like '%" & UCase(Replace(Replace(lblSearch.Text, "'", "''"), "*", "[*]")) & "%') "
                End Try
                mydv = New DataView(myDt, mySql, "parnam", DataViewRowState.CurrentRows)
                ' The grid is only rebound when something matches, so a miss leaves the previous
                ' rows in place.
                If mydv.Count > 0 Then
                    SaveTicks()
                    DGV.DataSource = mydv
                    RestoreTicks()
                End If
                Label4.Text = "] " & DGV.Rows.Count
                If mydv.Count = 0 Then
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    ' After a miss the last typed character is dropped, so the search text goes
                    ' back to the last one that matched.
                    last = Len(lblSearch.Text)
                    If last > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, last - 1)
                    End If
                End If
            End If
        End If
        If meLoadAs = "multiselect" Then
            If KeyAscii = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 32 And lblSearch.Text.Length = 0 Then
                ' A tick cell never set holds Nothing, which does not equal True, so the first
                ' space ticks it.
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
            ' * and / only reach rows in the current filtered view; codes ticked under another
            ' filter stay in myTicked.
            If KeyAscii = 42 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = True
                Next
                Exit Sub
            ElseIf KeyAscii = 47 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = False
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Label5 shows how many rows lie above the view and Label6 how many lie below it, counting
    ''' partly shown rows as shown. Example: 50 rows, first shown row 10 and 12 shown leaves 28
    ''' below.
    ''' </summary>
    Private Sub dgv_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DGV.SelectionChanged
        Label5.Text = DGV.FirstDisplayedScrollingRowIndex
        Label6.Text = DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True))
    End Sub
    ''' <summary>
    ''' Syncs myTicked with the rows now shown: ticked codes are added and unticked ones removed,
    ''' while codes of rows hidden by the filter are kept.
    ''' </summary>
    Private Sub SaveTicks()
        If meLoadAs <> "multiselect" Then Exit Sub
        For I As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", I).Value = True Then
                myTicked.Add(DGV.Item("ordno", I).Value & String.Empty)
            Else
                myTicked.Remove(DGV.Item("ordno", I).Value & String.Empty)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Re-ticks rows of a new view whose codes are in myTicked; other rows keep the unset cell
    ''' value of a fresh row.
    ''' </summary>
    Private Sub RestoreTicks()
        If meLoadAs <> "multiselect" Then Exit Sub
        For I As Integer = 0 To DGV.Rows.Count - 1
            If myTicked.Contains(DGV.Item("ordno", I).Value & String.Empty) Then DGV.Item("check", I).Value = True
        Next
    End Sub
    ''' <summary>
    ''' Gathers the ticked codes and hands them to the form named by meLoadFrom, then closes this
    ''' form. SaveTicks first records the ticks on the rows now shown.
    ''' </summary>
    Sub SelectGroup()
        Dim str As String
        str = String.Empty
        SaveTicks()
        ' Ticked codes, including those ticked before a search, are joined as quoted,
        ' comma-separated text, for example 'A1','B2',.
        For Each code As String In myTicked
            str = str & "'" & code & "',"
        Next
        If str.Length > 0 Then
            ' Strips the trailing comma: 'A1','B2', becomes 'A1','B2'. The codes follow the set's
            ' order, not the grid's. With nothing ticked, only the current row's code is sent.
            str = Mid(str, 1, Len(str) - 1)
        Else
            str = "'" & DGV.Item("ordno", DGV.CurrentRow.Index).Value & "'"
        End If
        If meLoadFrom = "DailyListReportForm" Then
            DailyListReportForm.Enabled = True
            DailyListReportForm.myAcGroupCodeList = str
            DailyListReportForm.txtStation.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "AllLedgerFormNew" Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).myAcGroupCodeList = str
            ShadowForm2.Close()
            Me.Close()
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf meLoadFrom = "ledgeropeningbalanceform" Then
            ledgeropeningbalanceform.Enabled = True
            ledgeropeningbalanceform.myAcGrList = str
            ShadowForm2.Close()
            Me.Close()
            ledgeropeningbalanceform.load_ledgerList()
            ledgeropeningbalanceform.DGV.Focus()
        ElseIf meLoadFrom = "ledgerform" Then
            newLedgerForm(ledIndex).Enabled = True
            MyLedgerFilterClass.AcGroupCodeList = str
            ShadowForm2.Close()
            Me.Close()
            newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadFrom = "LedgerLabelPrntForm" Then
            LedgerLabelPrntForm.Enabled = True
            LedgerLabelPrntForm.myAcGroupCodeList = str
            ShadowForm2.Close()
            Me.Close()
            LedgerLabelPrntForm.loadItems()
            LedgerLabelPrntForm.DGV.Focus()
        End If
    End Sub
End Class
