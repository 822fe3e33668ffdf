' Lets the user pick a variable from the dtVariables table and hands it back to the form that
' opened this one, chosen by meLoadFrom. The opener sets meLoadAs and meLoadFrom before the form
' loads. Load lays out the header labels, then Command_List binds a sorted, type-filtered view
' whose column widths follow those labels. Typing into the grid builds an uppercase search text in
' lblSearch that KeyPress turns into a row filter on the same table, combined with the type filter
' in fil. Enter sends the chosen row to the caller, Escape returns without a choice, and F8
' refreshes the table and rebuilds the list.
Option Strict Off
Option Explicit On
Friend Class FormatFieldListForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Type value used to filter the list; empty, Nothing or "ALL" shows every type.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Name of the calling form. Enter and Escape match it against three names, and any other value
    ''' routes the result to FORMATform.
    ''' </summary>
    Public meLoadFrom As String

    ''' <summary>
    ''' Column used to sort the view. It is also shown first in the grid and is the text copied into
    ''' lblInfo.
    ''' </summary>
    Dim fldName As String = "detail"
    ' The type filter set from meLoadAs when the list is built; the search keeps to it.
    Dim fil As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch so that a refreshed dtVariables (after F8) gets a fresh
    ''' column set and sort. The view shows only the type filter, so any earlier search filter is
    ''' dropped while lblSearch keeps its text.
    ''' </summary>
    Private Sub Command_List()
        DGV.Columns.Clear()
        DGV.Rows.Clear()
        fil = String.Empty
        ' Single quotes in meLoadAs are not doubled here, so the value must be a plain type name
        ' to form a valid RowFilter.
        If meLoadAs IsNot Nothing AndAlso meLoadAs.Length > 0 AndAlso meLoadAs <> "ALL" Then
            fil = "type='" & meLoadAs & "' "
        End If
        ' Variables_Rearange is called only when the table has no columns yet.
        If dtVariables.Columns.Count = 0 Then
            Variables_Rearange()
        End If
        Dim dv = New DataView(dtVariables, fil, fldName, DataViewRowState.CurrentRows)
        DGV.DataSource = dv
        DGV.Columns.Item(fldName).Visible = True
        DGV.Columns.Item(fldName).DisplayIndex = 0
        ' Column widths follow the header labels sized in Load, so Load must place those labels
        ' before this runs.
        DGV.Columns.Item(fldName).Width = lblDesc.Width

        DGV.Columns("fieldname").Visible = True
        DGV.Columns("fieldname").DisplayIndex = 1
        DGV.Columns("fieldname").Width = lblComm.Width

        DGV.Columns("chr").Visible = True
        DGV.Columns("chr").DisplayIndex = 2
        DGV.Columns("chr").Width = lblType.Width - 80

        DGV.Columns("length").Visible = True
        DGV.Columns("length").DisplayIndex = 3
        DGV.Columns("length").Width = 40 '40

        DGV.Columns("decimal").Visible = True
        DGV.Columns("decimal").DisplayIndex = 4
        DGV.Columns("decimal").Width = 40 '40

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Arial", Color.Blue, Color.DarkGreen, Color.White, 2)
        ' Alternating rows are drawn 10 units darker per colour channel than the form background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells(fldName)
        DGV.Top = panelHeader.Top + panelHeader.Height + 10
        ' The Integer assignment rounds the division to a whole number of 30-pixel rows. For
        ' example, a footer top of 700 and a grid top of 100 give (700-100-20)/30 = 19.33, so 19
        ' rows and a height of 570.
        Dim tmp As Integer = (panelFooter.Top - DGV.Top - 20) / 30
        DGV.Height = tmp * 30
        DGV.Width = Me.Width - 10
        DGV.RowTemplate.Height = 30
    End Sub

    Private Sub FormatFieldListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The form fills the area given by the globals mainwidth and mainheight2, anchored at the
        ' top-left corner.
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        panelHeader.Top = lblTitle.Height
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        lblDesc.Left = 5
        ' Labels are packed from the right: lblType sits 5 pixels from the edge, lblComm sits just
        ' left of it, and lblDesc takes whatever width remains from x = 5.
        lblType.Left = Me.Width - lblType.Width - 5
        lblComm.Left = lblType.Left - lblComm.Width
        lblDesc.Width = lblComm.Left - lblDesc.Left

        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height
        panelFooter.Width = Me.Width

        Command_List()
        lblSearch.Text = ""
        DGV.Focus()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = e.KeyCode
        ' Arrow keys are left to the grid's own navigation.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 37 Or KeyCode = 39 Then
            ' dont do nothing (keypreview=true)
        ElseIf KeyCode = System.Windows.Forms.Keys.Enter Then
            ' The chosen row index is stored in the global uindx before the caller is updated.
            uindx = DGV.CurrentRow.Index
            If meLoadFrom = "ImportFormatForm" Then
                ImportFormatForm.Enabled = True
                ImportFormatForm.txtVari.Text = DGV("fieldname", DGV.CurrentRow.Index).Value
                ImportFormatForm.txtVari.Visible = True
                ImportFormatForm.txtColn.Visible = True
                ImportFormatForm.txtDtype.Visible = True
                ImportFormatForm.txtColn.Focus()
                Me.Close()
            ElseIf meLoadFrom = "waves_sms_setups" Then
                waves_sms_setups.Enabled = True
                My.Computer.Clipboard.Clear()
                ' Entries whose name starts with "IIF" (a case-sensitive match) are skipped here,
                ' so nothing is copied and the clipboard stays cleared.
                If Mid(Trim(DGV("fieldname", DGV.CurrentRow.Index).Value), 1, 3) <> "IIF" Then
                    ' The token is "[name.size]". For CHARACTER, DATE, and NUMERIC with 0
                    ' decimals, size is Length; otherwise it is "Length.decimal". For example,
                    ' NUMERIC with length 10 and decimal 2 gives "[QTY.10.2]". IIf evaluates every
                    ' branch, so all of these cells are read in every case.
                    My.Computer.Clipboard.SetText("[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]")
                    waves_sms_setups.lblCommand.Text = "[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]      Ctrl+V"
                End If
                waves_sms_setups.Focus()
                Me.Close()
                e.Handled = False
            ElseIf meLoadFrom = "WhatsAppTemplateNewForm" Then
                WhatsAppTemplateNewForm.Enabled = True
                ' This path has no IIF check and no clipboard clear: the token is both copied and
                ' appended directly to the template text.
                My.Computer.Clipboard.SetText("[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]")
                WhatsAppTemplateNewForm.TxtTemplate.Text += "[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]"
                WhatsAppTemplateNewForm.TxtTemplate.Focus()
                ' The keystrokes go to the template box that was just focused, moving the caret to
                ' the end and then pressing Enter.
                SendKeys.Send("{End}")
                SendKeys.Send("{Enter}")
                Me.Close()
                e.Handled = False
            Else
                FORMATform.Enabled = True
                My.Computer.Clipboard.Clear()
                ' IIF entries are expressions and are passed on verbatim, without brackets or a
                ' size suffix.
                If Mid(Trim(DGV("fieldname", DGV.CurrentRow.Index).Value), 1, 3) = "IIF" Then
                    My.Computer.Clipboard.SetText(Trim(DGV("fieldname", DGV.CurrentRow.Index).Value))
                    FORMATform.lblCommand.Text = Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "      Ctrl+V"
                Else
                    ' A clipboard failure is swallowed so that the caller's label below is still
                    ' updated.
                    Try
                        My.Computer.Clipboard.SetText("[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]")
                    Catch ex As Exception
                    End Try
                    FORMATform.lblCommand.Text = "[" & Trim(DGV("fieldname", DGV.CurrentRow.Index).Value) & "." & IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "CHARACTER", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "DATE", Val(DGV("Length", DGV.CurrentRow.Index).Value), IIf(Trim(DGV("Chr", DGV.CurrentRow.Index).Value) = "NUMERIC" And Val(DGV("decimal", DGV.CurrentRow.Index).Value) = 0, Val(DGV("Length", DGV.CurrentRow.Index).Value), Val(DGV("Length", DGV.CurrentRow.Index).Value) & "." & Val(DGV("decimal", DGV.CurrentRow.Index).Value)))) & "]      Ctrl+V"
                End If
                Me.Close()
                e.Handled = False
            End If
        ElseIf KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape also records the current row index, but the caller only gets focus back and
            ' no value is passed.
            uindx = DGV.CurrentRow.Index
            If meLoadFrom = "ImportFormatForm" Then
                Me.Close()
                ImportFormatForm.Enabled = True
                ImportFormatForm.DGV_LEFT.Focus()
            ElseIf meLoadFrom = "waves_sms_setups" Then
                Me.Close()
                waves_sms_setups.Enabled = True
                waves_sms_setups.Focus()
            ElseIf meLoadFrom = "WhatsAppTemplateNewForm" Then
                Me.Close()
                WhatsAppTemplateNewForm.Enabled = True
                WhatsAppTemplateNewForm.TxtTemplate.Focus()
            Else
                Me.Close()
                FORMATform.Enabled = True
                FORMATform.Focus()
            End If
        ElseIf KeyCode = System.Windows.Forms.Keys.F8 Then
            ' The table is refreshed first so that Command_List picks up new rows and columns.
            update_newVariables()
            Command_List()
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter and Escape are handled in KeyDown, so they must not reach the search text.
        If KeyAscii = 13 Or KeyAscii = 27 Then
            'dont do nothing
        Else
            If KeyAscii = 8 Then
                Dim xlen As Short
                xlen = Len(lblSearch.Text)
                If xlen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, xlen - 1)
            ElseIf KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = Keys.Left Or KeyAscii = Keys.Menu Or KeyAscii = Keys.RWin Or KeyAscii = Keys.LWin Or KeyAscii = Keys.End Or KeyAscii = Keys.Home Then
                'dont do nothing
            Else
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If

            ' Rows are unhidden before the new view is built, so no row stays hidden from an
            ' earlier filter.
            For i As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Visible = True
            Next

            If KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = Keys.Left Or KeyAscii = Keys.Menu Or KeyAscii = Keys.RWin Or KeyAscii = Keys.LWin Or KeyAscii = Keys.End Or KeyAscii = Keys.Home Then
                'dont do nothing
            Else
                Dim dv As DataView
                Dim varsearch As String = String.Empty
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        Dim output() As String
                        ' In a RowFilter LIKE, '*' is a wildcard, so it is bracketed to match a
                        ' literal asterisk; quotes are doubled to stay inside the string literal.
                        output = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")

                        For i As Integer = 0 To output.Length
                            If i = 0 Then
                                varsearch = varsearch & " (detail like '%" & output(i) & "%' or fieldname like '%" & output(i) & "%') "
                            Else
                                ' Only the first word may match anywhere. Each later word must
                                ' follow a space, so it has to start a word. For example, "CUST
                                ' NAME" gives (…like '%CUST%'…) and (…like '% NAME%'…).
                                varsearch = varsearch & " and (detail like '% " & output(i) & "%' or fieldname like '% " & output(i) & "%') "
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    varsearch = " (detail like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%' OR fieldname like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "
                End If
                ' The type filter is always ANDed in, so a search cannot reach rows outside
                ' meLoadAs.
                If fil IsNot Nothing AndAlso fil.Length > 0 Then varsearch = fil & " and (" & varsearch & ")"
                dv = New DataView(dtVariables, varsearch, fldName, DataViewRowState.CurrentRows)
                If dv.Count > 0 Then
                    DGV.DataSource = dv
                Else
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    Dim xlen As Short
                    xlen = Len(lblSearch.Text)
                    If xlen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, xlen - 1)
                End If
            End If

            ' Because of the character-code comparison, typing '#' jumps to the last row and '$'
            ' jumps to the first.
            If KeyAscii = Keys.End Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(1)
            End If
            If KeyAscii = Keys.Home Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells(1)
            End If

            KeyAscii = 0
        End If
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            ' The Try absorbs the case where there is no current row, such as while the grid is
            ' being rebound. The concatenation turns the cell value into text.
            lblInfo.Text = DGV(fldName, DGV.CurrentRow.Index).Value & String.Empty
        Catch ex As Exception

        End Try
    End Sub
End Class
