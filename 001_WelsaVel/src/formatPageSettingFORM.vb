''' <summary>
''' Form for viewing and editing the page settings of one format, chosen by the globals formatTyp
''' and FormatName. Edits stay in the grid until a save writes every row back to the mdoc table and
''' hands focus back to CREATEFORMATform.
''' </summary>
Friend Class formatPageSettingFORM
    Dim formatfor As String
    ''' <summary>
    ''' Holds the rows from the last Load_DGV query; it is replaced, not appended to, on each load.
    ''' </summary>
    Dim myDt As New DataTable
    ''' <summary>
    ''' Comma-separated list of allowed answers for the row being edited, taken from its hidden
    ''' "ans" cell. When it is empty, txtEdit accepts free text; otherwise txtEdit_KeyPress passes
    ''' each key and this list to ChangeTextForAll.
    ''' </summary>
    Public def As String
    Private Sub formatPageSettingFORM_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub
    Private Sub formatPageSettingFORM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, any failing step below is skipped and the rest of the layout
        ' still runs, so the form opens even if a helper or global misbehaves.
        On Error Resume Next
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0

        lblTitle.Width = Me.Width

        ' Label formats use their own settings helper. DataTable_MDOC runs after either branch.
        If formatTyp = "LABEL FOR ITEMS" Or formatTyp = "LABEL FOR LEDGERS" Then
            update_Format_PageSetting_Label()
        Else
            update_Format_PageSetting()
        End If
        DataTable_MDOC()

        lblTitle.Text = "  Page Setting  .:.  " & formatTyp & "  .:.  " & FormatName
        Me.BackColor = Color.White
        txtEdit.Text = ""
        txtEdit.Visible = False
        ' Centring divides with "/", which yields a Double that is rounded on assignment. For
        ' example, (1000 - 401) / 2 = 299.5 becomes 300.
        panelSearch.Left = (Me.Width - panelSearch.Width) / 2
        panelSearch.Top = (Me.Height - panelSearch.Height) / 2

        panelShadow.Width = panelSearch.Width
        panelShadow.Height = panelSearch.Height
        ' The shadow panel is the same size as the panel it backs, offset 15 px right and down.
        ' Shadow() later reuses it for the labels panel.
        panelShadow.Left = panelSearch.Left + 15
        panelShadow.Top = panelSearch.Top + 15

        lblSRno.Visible = True
        lblSub.Visible = True
        lblChoice.Visible = True
        lblSRno.Width = 85
        lblSub.Width = 390
        lblChoice.Width = 300
        ' The choice header is pinned 20 px from the right edge, and the subject header stretches
        ' to fill the gap, overriding the width of 390 set above. For example, with a form width
        ' of 1200 and DGV.Left = 10: choice starts at 880, srno covers 10 to 95, and sub is 785
        ' wide. DGV_Columns copies these widths into the grid columns.
        lblChoice.Left = Me.Width - lblChoice.Width - 20
        lblSRno.Left = DGV.Left
        lblSub.Left = lblSRno.Left + lblSRno.Width
        lblSub.Width = lblChoice.Left - lblSub.Left


        ' The row height of 28 must match the "* 28" used to place the txtEdit and txtLabelEdit
        ' overlays over the current row; changing one without the other misaligns the editors.
        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Arial", Color.Black, Color.Blue, Color.White, 4)
        ' Alternate rows are 10 units darker per channel. On the white background that gives
        ' RGB(245,245,245). txtEdit is sized 5 px narrower than the choice column it covers.
        DGV.AlternatingRowsDefaultCellStyle.BackColor =
        ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10,
        Me.BackColor.B - 10)) : txtEdit.Width = lblChoice.Width - 5


        DGV_labels.RowTemplate.Height = 28
        FormatDataGridView(DGV_labels, StyleGrid.Regular, Me.BackColor, "Arial", Color.Black, Color.Blue, Color.White, 4)
        DGV_labels.AlternatingRowsDefaultCellStyle.BackColor =
        ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10,
        Me.BackColor.B - 10)) : txtEdit.Width = lblChoice.Width - 5
        ' The labels grid is edited only through the txtLabelEdit overlay. It is disabled while
        ' that overlay is active.
        DGV_labels.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV_labels.EditMode = DataGridViewEditMode.EditOnEnter

        ' The labels panel stays hidden until a label format's row with serial 1 or 2 is confirmed
        ' in txtEdit.
        panelLabels.Visible = False
    End Sub
    ''' <summary>
    ''' Writes every grid row back to its mdoc SETTING record, matched by type, name and sno. The
    ''' form is disabled here and never re-enabled, because every caller closes it right after,
    ''' followed by DataTable_MDOC.
    ''' </summary>
    Private Sub update_PageSetting()
        Me.Enabled = False

        ' Any earlier wait display is closed before it is shown again with the new message.
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Updating Settings"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand
        ' If any row fails, the exception is shown and the remaining rows are skipped. Rows
        ' already written stay updated, since no transaction is used.
        Try
            For Each row As DataGridViewRow In DGV.Rows
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                ' Setting syncs to 'N' flags each saved row. The details column gets the same
                ' FormatDetail value for every row.
                cmd.CommandText = "Update mdoc set syncs='N',misc =?,details=?,misc1 = ? WHERE FRMTYPE=? AND FRMNAME=? AND frmhead = 'SETTING' AND SNO=?"
                ' OleDb binds "?" placeholders by position, not by name. The parameters must be
                ' added in the order misc, details, misc1, type, name, sno.
                cmd.Parameters.AddWithValue("@misc", row.Cells("choice").Value)
                cmd.Parameters.AddWithValue("@det", FormatDetail)
                cmd.Parameters.AddWithValue("@misc1", row.Cells("misc1").Value)
                cmd.Parameters.AddWithValue("@typ", Trim(formatTyp))
                cmd.Parameters.AddWithValue("@name", Trim(FormatName))
                cmd.Parameters.AddWithValue("@sno", row.Cells("serial").Value)
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' The connection is closed even after a row fails, because the Catch does not rethrow. A
        ' failure in cn.Open itself happens outside the Try.
        cn.Close()

        WaitShadow.Close()
        pleasewaitform.Close()
    End Sub
    ''' <summary>
    ''' Fills the labels grid with hw rows named "Row n" or "Column n", depending on lblTitleLabels.
    ''' Row i takes the i-th entry of the comma list vert.
    ''' </summary>
    Private Sub Line_Detail_Vertical(ByVal vert As String, ByVal hw As Double)
        DGV_labels.Rows.Clear()
        Dim arr() As String
        arr = Split(vert, ",")
        ' With hw = 0 the loop adds no rows, and the caller exits on the empty grid. Example: vert
        ' "10,20" with hw 3 gives values 10, 20 and an empty value.
        For i As Integer = 0 To hw - 1
            DGV_labels.Rows.Add()

            With DGV_labels.Rows(DGV_labels.Rows.Count - 1)
                If lblTitleLabels.Text = "Rows" Then
                    .Cells("head").Value = "Row " & i + 1
                Else
                    .Cells("head").Value = "Column " & i + 1
                End If

                ' Rows beyond the number of entries in vert raise an index error here, which is
                ' caught and leaves the value empty.
                Try
                    .Cells("valu").Value = arr(i)
                Catch ex As Exception
                    .Cells("valu").Value = ""
                End Try
                If i = hw Then .Cells("head").Value = String.Empty
            End With
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds both grids' columns by name. Every other method addresses cells by these names, so
    ''' renaming one here breaks those lookups.
    ''' </summary>
    Sub DGV_Columns()
        Try
            ' Clearing all columns also removes every row, so each load starts from an empty grid.
            DGV.Columns.Clear()
            Dim i As Integer = 0

            DGV.Columns.Add("srno", "srno")
            DGV.Columns("srno").DisplayIndex = i
            DGV.Columns("srno").Width = lblSRno.Width
            DGV.Columns("srno").Visible = True
            DGV.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            i = i + 1
            DGV.Columns.Add("sub", "sub")
            DGV.Columns("sub").DisplayIndex = i
            DGV.Columns("sub").Width = lblSub.Width
            DGV.Columns("sub").Visible = True
            DGV.Columns("sub").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            i = i + 1
            DGV.Columns.Add("choice", "choice")
            DGV.Columns("choice").DisplayIndex = i
            DGV.Columns("choice").Width = lblChoice.Width
            DGV.Columns("choice").Visible = True
            DGV.Columns("choice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("choice").DefaultCellStyle.Font = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
            DGV.Columns("choice").DefaultCellStyle.ForeColor = ColorTextFore
            DGV.Columns("choice").DefaultCellStyle.SelectionForeColor = Color.Yellow


            ' Hidden columns: serial keeps sno (the update key), ans keeps usedfor (the
            ' allowed-answer list) and misc1 keeps extra per-row data, such as the label size
            ' list.
            DGV.Columns.Add("serial", "serial")
            DGV.Columns("serial").Visible = False

            DGV.Columns.Add("ans", "ans")
            DGV.Columns("ans").Visible = False

            DGV.Columns.Add("misc1", "misc1")
            DGV.Columns("misc1").Visible = False

            ' wocond holds "yes", "no" or "" and drives the row colouring in DGV_RowPostPaint.
            DGV.Columns.Add("wocond", "wocond")
            DGV.Columns("wocond").Visible = False

            ' condition keeps the misc value as loaded, so edits can be compared against the
            ' stored setting.
            DGV.Columns.Add("condition", "condition")
            DGV.Columns("condition").Visible = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' Errors while building the labels grid are swallowed silently, unlike the main grid
        ' above.
        Try
            DGV_labels.Columns.Clear()
            Dim i As Integer = 0

            DGV_labels.Columns.Add("head", "head")
            DGV_labels.Columns("head").DisplayIndex = i
            DGV_labels.Columns("head").Width = 200
            DGV_labels.Columns("head").Visible = True
            DGV_labels.Columns("head").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV_labels.Columns("head").ReadOnly = True

            i = i + 1
            DGV_labels.Columns.Add("valu", "valu")
            DGV_labels.Columns("valu").DisplayIndex = i
            DGV_labels.Columns("valu").Width = 95
            DGV_labels.Columns("valu").Visible = True
            DGV_labels.Columns("valu").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Reloads the main grid from mdoc for the current format, optionally filtered on the field
    ''' column, ordered by sno. Any error is swallowed, and the search panels are hidden either way.
    ''' </summary>
    Sub Load_DGV()
        Try
            DGV_Columns()

            Dim strsql As String = String.Empty
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            Dim sqlAddition As String = String.Empty
            Dim searchPattern As String = String.Empty

            ' The filter is applied only when txtSearch has non-blank text and txtWhere holds
            ' exactly "In Start" or "Anywhere". Any other txtWhere text loads all rows.
            If Trim(txtSearch.Text).ToString.Length > 0 Then
                If txtWhere.Text = "In Start" Then
                    If Len(txtSearch.Text.Trim) > 0 Then
                        ' Both placeholders receive the same pattern. For example, " abc " gives
                        ' "abc%" for In Start and "%abc%" for Anywhere.
                        sqlAddition = " and ([field] like ? or [field] like ?) "
                        searchPattern = txtSearch.Text.Trim & "%"
                    End If

                ElseIf txtWhere.Text = "Anywhere" Then
                    If txtSearch.Text.Trim.Length > 0 Then
                        sqlAddition = " and ([field] Like ? or [field] Like ?) "
                        searchPattern = "%" & txtSearch.Text.Trim & "%"
                    End If
                End If
            End If

            ' Type and name come before the search placeholders in the SQL, so they must be added
            ' first, as below.
            strsql = "select * from mdoc WHERE FRMTYPE=? AND FRMNAME=? AND frmhead = 'SETTING' " & sqlAddition & " order by sno"

            Dim da As New OleDb.OleDbDataAdapter(strsql, cn)
            da.SelectCommand.Parameters.AddWithValue("@typ", Trim(formatTyp))
            da.SelectCommand.Parameters.AddWithValue("@name", Trim(FormatName))
            ' The pattern is added twice, once for each of the two "?" in sqlAddition.
            If sqlAddition.Length > 0 Then
                da.SelectCommand.Parameters.AddWithValue("@search1", searchPattern)
                da.SelectCommand.Parameters.AddWithValue("@search2", searchPattern)
            End If
            myDt = New DataTable
            da.Fill(myDt)

            cn.Close()

            Dim i As Integer = 0
            For Each rw As DataRow In myDt.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' The serial number ends with a space, so the cell is never empty. DGV_KeyDown
                    ' opens the editor only on rows with a non-empty srno.
                    .Cells("srno").Value = CStr(i + 1) & " "
                    .Cells("sub").Value = rw("field")
                    Try
                        ' choice shows the editable value. condition gets the same misc value
                        ' below, so it keeps the stored original.
                        .Cells("choice").Value = rw("misc")
                    Catch ex As Exception

                    End Try
                    .Cells("condition").Value = rw("misc")
                    ' Appending String.Empty turns a DBNull into "", so the later string
                    ' comparisons and Split calls get text.
                    .Cells("misc1").Value = rw("misc1") & String.Empty
                    .Cells("wocond").Value = ""
                    .Cells("serial").Value = rw("sno")
                    .Cells("ans").Value = rw("usedfor") & String.Empty

                End With

                i = i + 1
            Next
        Catch ex As Exception
        End Try
        ' Reached on success or failure. txtSearch_KeyDown re-shows the panels when no rows came
        ' back.
        panelSearch.Visible = False
        panelShadow.Visible = False
    End Sub

    ''' <summary>
    ''' The sender is late-bound, so any control wired here must expose BackColor and ForeColor. The
    ''' focused box turns dark green.
    ''' </summary>
    Private Sub txtS_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter, txtWhere.Enter

        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub
    Private Sub txtS_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Leave, txtWhere.Leave

        eventSender.BackColor = Color.LavenderBlush
        eventSender.ForeColor = Color.Navy
    End Sub
    ''' <summary>
    ''' Escape closes the form without saving. Enter moves from txtSearch to txtWhere, and Enter in
    ''' txtWhere runs the search.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown, txtWhere.KeyDown

        If e.KeyCode = 27 Then
            Me.Close()

            CREATEFORMATform.Enabled = True
            CREATEFORMATform.DGV.Focus()
        End If
        If e.KeyCode = 13 Then
            If sender.Name = "txtSearch" Then
                txtWhere.Focus()
            Else
                Load_DGV()
                ' Load_DGV has already hidden panelSearch, so a successful search shows panelMain
                ' and focuses the grid. An empty result brings the search panel back.
                If DGV.Rows.Count > 0 Then
                    If Not panelSearch.Visible Then
                        panelMain.Visible = True
                        DGV.Focus()
                    End If
                Else
                    panelSearch.Visible = True
                    panelShadow.Visible = True
                    txtSearch.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Up And sender.Name = "txtWhere" Then
            txtSearch.Focus()
        End If
        If sender.Name = "txtWhere" Then
            ' txtWhere's text is driven by ChangeTextForAll with "Anywhere" and "In Start", the
            ' only two values Load_DGV recognises.
            ChangeTextForAll(Me, e.KeyCode, txtWhere, "Anywhere,In Start")
        End If
    End Sub
    ''' <summary>
    ''' Rows marked "yes" (value differs from the stored one) are painted pale green with a red
    ''' selection. Rows marked "no" get the normal colours back, but only while the grid is enabled.
    ''' Rows with "" are left as they are.
    ''' </summary>
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If Trim(DGV("wocond", e.RowIndex).Value & String.Empty) = "yes" Then
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.PaleGreen
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Blue
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
        ElseIf Trim(DGV("wocond", e.RowIndex).Value & String.Empty) = "no" And DGV.Enabled = True Then
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Me.BackColor
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Blue
            Me.DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' Without focus, the selection blends into the background, so only the blue text marks the
    ''' current row.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Enter opens the txtEdit overlay on the current row's choice. Escape asks whether to save and
    ''' leave.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter And DGV("srno", DGV.CurrentRow.Index).Value <> "" Then
            DGV.Enabled = False
            ' Places the editor over the current row. Example: with row 7 current and row 3 the
            ' first shown, Top = (7 - 3) * 28 + DGV.Top = 112 px below the grid top.
            txtEdit.Top = (DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
            txtEdit.Left = lblChoice.Left + 5
            txtEdit.Visible = True
            txtEdit.Enabled = True

            ' A row with no "ans" list allows free text up to 250 characters. Otherwise the box is
            ' read-only and def restricts input to that list.
            If DGV("ans", DGV.CurrentRow.Index).Value = "" Then
                def = ""
                txtEdit.ReadOnly = False
                txtEdit.MaxLength = 250

            Else
                txtEdit.ReadOnly = True
                def = DGV("ans", DGV.CurrentRow.Index).Value
                txtEdit.MaxLength = 250
            End If

            txtEdit.Text = DGV("choice", DGV.CurrentRow.Index).Value
            txtEdit.Focus()

            e.Handled = True
            Exit Sub
        End If
        ' Yes saves and closes, No closes and discards edits, and Cancel returns to the grid.
        If e.KeyCode = Keys.Escape Then
            reply = MsgBox("Save Changes", vbYesNoCancel)
            If reply = vbYes Then
                update_PageSetting()
                DataTable_MDOC()
                Me.Close()
                CREATEFORMATform.Enabled = True
                CREATEFORMATform.DGV.Focus()
            ElseIf reply = vbNo Then
                Me.Close()
                CREATEFORMATform.Enabled = True
                CREATEFORMATform.DGV.Focus()
            Else
                DGV.Enabled = True
                DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Character code 19 saves and closes immediately, without the confirmation prompt used for
    ''' Escape.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        If Asc(e.KeyChar) = 19 Then
            update_PageSetting()
            DataTable_MDOC()
            Me.Close()
            CREATEFORMATform.Enabled = True
            CREATEFORMATform.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Scrolling is done by hand, by the system's wheel-lines setting per notch. Example: first row
    ''' 10 with 3 lines per notch moves to 13, clamped to the last row.
    ''' </summary>
    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim a As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim r As Integer = SystemInformation.MouseWheelScrollLines
        ' Only deltas of exactly -120 or 120 scroll. Other deltas leave the position as it is, but
        ' the current cell is still reset below.
        Select Case e.Delta
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, a + r)

            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, a - r)
        End Select
        ' Moving the current cell to the first visible row keeps the overlay position in
        ' DGV_KeyDown correct after scrolling.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("srno")
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Enter confirms the edit, and Escape abandons it, leaving choice unchanged. For label
    ''' formats, serials 1 and 2 take a count and open a per-column or per-row size list, stored as
    ''' a comma list in misc1.
    ''' </summary>
    Private Sub txtEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            'move to next row
            If Val(DGV("serial", DGV.CurrentRow.Index).Value) = 1 And (formatTyp = "LABEL FOR ITEMS" Or formatTyp = "LABEL FOR LEDGERS") Then
                lblTitleLabels.Text = "Columns"
                Line_Detail_Vertical(DGV("misc1", DGV.CurrentRow.Index).Value, Val(txtEdit.Text))
                ' A count of zero or non-numeric text builds no rows. The editor then stays open
                ' and nothing is stored.
                If DGV_labels.Rows.Count = 0 Then Exit Sub
                Shadow("label")
                DGV_labels.CurrentCell = DGV_labels.Rows(0).Cells("valu") : DGV_labels.Enabled = False
                txtLabelEdit.Text = DGV_labels("valu", DGV_labels.CurrentRow.Index).Value
                txtLabelEdit.Top = DGV_labels.Top + Val(DGV_labels.CurrentRow.Index - DGV_labels.FirstDisplayedScrollingRowIndex) * 28
                txtLabelEdit.Focus()
                txtEdit.Enabled = False
                Exit Sub
            ElseIf Val(DGV("serial", DGV.CurrentRow.Index).Value) = 2 And (formatTyp = "LABEL FOR ITEMS" Or formatTyp = "LABEL FOR LEDGERS") Then
                lblTitleLabels.Text = "Rows"
                Line_Detail_Vertical(DGV("misc1", DGV.CurrentRow.Index).Value, Val(txtEdit.Text))
                If DGV_labels.Rows.Count = 0 Then Exit Sub
                Shadow("label")
                DGV_labels.CurrentCell = DGV_labels.Rows(0).Cells("valu") : DGV_labels.Enabled = False
                txtLabelEdit.Text = DGV_labels("valu", DGV_labels.CurrentRow.Index).Value
                txtLabelEdit.Top = DGV_labels.Top + Val(DGV_labels.CurrentRow.Index - DGV_labels.FirstDisplayedScrollingRowIndex) * 28
                txtLabelEdit.Focus()
                txtEdit.Enabled = False
                Exit Sub
            Else
                ' wocond becomes "yes" when the new text differs from the stored value in
                ' condition, and "no" when it matches again. DGV_RowPostPaint colours the row from
                ' this.
                If DGV("choice", DGV.CurrentRow.Index).Tag <> txtEdit.Text Then
                    'CHANGE IN FIELD
                    If DGV("condition", DGV.CurrentRow.Index).Value <> txtEdit.Text Then
                        DGV("wocond", DGV.CurrentRow.Index).Value = "yes"
                    Else
                        DGV("wocond", DGV.CurrentRow.Index).Value = "no"
                    End If
                End If
                DGV("choice", DGV.CurrentRow.Index).Value = txtEdit.Text
                txtEdit.Visible = False

                ' Moves down one row and re-enables the grid. On the last row it offers to save
                ' instead, with the same three outcomes as Escape in the grid.
                If DGV.Rows.Count > (DGV.CurrentRow.Index + 1) Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + +1).Cells("srno")
                    DGV.Enabled = True
                    DGV.Focus()
                Else

                    reply = MsgBox("Save Changes", vbYesNoCancel)
                    If reply = vbYes Then
                        update_PageSetting()
                        DataTable_MDOC()
                        Me.Close()
                        CREATEFORMATform.Enabled = True
                        CREATEFORMATform.DGV.Focus()
                    ElseIf reply = vbNo Then
                        Me.Close()
                        CREATEFORMATform.Enabled = True
                        CREATEFORMATform.DGV.Focus()
                    Else
                        DGV.Enabled = True
                        DGV.Focus()
                    End If
                End If
                Exit Sub
            End If
        End If
        ' Escape hides the editor without copying its text, so the cell keeps its previous value.
        If e.KeyCode = Keys.Escape Then
            DGV.Enabled = True
            DGV.Focus()
            txtEdit.Visible = False
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' def is set in DGV_KeyDown. It is empty for free-text rows, so their keys pass through
    ''' unchanged.
    ''' </summary>
    Private Sub txtEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEdit.KeyPress
        If def.Length > 0 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtEdit, def)
        End If
    End Sub

    Private Sub DGV_labels_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_labels.Leave

        DGV_labels.DefaultCellStyle.SelectionForeColor = Color.Blue

    End Sub
    ''' <summary>
    ''' Selected text in the labels grid is red while it has focus and blue otherwise.
    ''' </summary>
    Private Sub DGV_labels_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_labels.Enter

        DGV_labels.DefaultCellStyle.SelectionForeColor = Color.Red

    End Sub
    ''' <summary>
    ''' Only "label" is handled. The shared shadow panel is resized to match the labels panel and
    ''' placed under it with the same 15 px offset.
    ''' </summary>
    Sub Shadow(ByVal fr As String)
        If fr = "label" Then
            panelLabels.Visible = True
            panelShadow.Width = panelLabels.Width
            panelShadow.Height = panelLabels.Height
            panelLabels.Left = lblChoice.Left - 30
            ' panelMain.Top is added to treat txtEdit's position as relative to panelMain. The
            ' labels panel then opens just below the edited row.
            panelLabels.Top = txtEdit.Top + txtEdit.Height + panelMain.Top
            panelShadow.Left = panelLabels.Left + 15
            panelShadow.Top = panelLabels.Top + 15
            panelShadow.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Steps the txtLabelEdit overlay through the size rows. Enter stores a value, Up and Down only
    ''' move, and Escape goes back to txtEdit without changing misc1.
    ''' </summary>
    Private Sub txtLabelEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelEdit.KeyDown
        Select Case e.KeyCode
            ' Moving with Up or Down does not store the typed text, which is lost. Zero values are
            ' shown as an empty box.
            Case Keys.Down
                If DGV_labels.CurrentRow.Index < DGV_labels.Rows.Count - 1 Then
                    DGV_labels.CurrentCell = DGV_labels.Rows(DGV_labels.CurrentRow.Index + 1).Cells("valu")
                    txtLabelEdit.Top = DGV_labels.Top + Val(DGV_labels.CurrentRow.Index - DGV_labels.FirstDisplayedScrollingRowIndex) * 28
                    If Val(DGV_labels("valu", DGV_labels.CurrentRow.Index).Value) <> 0 Then
                        txtLabelEdit.Text = DGV_labels("valu", DGV_labels.CurrentRow.Index).Value
                    Else
                        txtLabelEdit.Text = ""
                    End If

                    e.Handled = True
                    Exit Sub
                End If

            Case Keys.Up
                If DGV_labels.CurrentRow.Index > 0 Then
                    DGV_labels.CurrentCell = DGV_labels.Rows(DGV_labels.CurrentRow.Index - 1).Cells("valu")
                    txtLabelEdit.Top = DGV_labels.Top + Val(DGV_labels.CurrentRow.Index - DGV_labels.FirstDisplayedScrollingRowIndex) * 28
                    If Val(DGV_labels("valu", DGV_labels.CurrentRow.Index).Value) <> 0 Then
                        txtLabelEdit.Text = DGV_labels("valu", DGV_labels.CurrentRow.Index).Value
                    Else
                        txtLabelEdit.Text = ""
                    End If

                    e.Handled = True
                    Exit Sub
                End If

            Case Keys.Escape
                panelShadow.Visible = False
                panelLabels.Visible = False
                txtEdit.Enabled = True
                txtEdit.Focus()
            ' The value is stored as a number, so text that does not parse becomes 0. The overlay
            ' then moves to the next row.
            Case Keys.Enter
                DGV_labels("valu", DGV_labels.CurrentRow.Index).Value = Val(txtLabelEdit.Text)
                If DGV_labels.CurrentRow.Index < DGV_labels.Rows.Count - 1 Then
                    DGV_labels.CurrentCell = DGV_labels.Rows(DGV_labels.CurrentRow.Index + 1).Cells("valu")
                    txtLabelEdit.Top = DGV_labels.Top + Val(DGV_labels.CurrentRow.Index - DGV_labels.FirstDisplayedScrollingRowIndex) * 28
                    If Val(DGV_labels("valu", DGV_labels.CurrentRow.Index).Value) > 0 Then
                        txtLabelEdit.Text = DGV_labels("valu", DGV_labels.CurrentRow.Index).Value
                    Else
                        txtLabelEdit.Text = ""
                    End If

                Else
                    ' At the last row, every non-empty value is joined into a comma list. The last
                    ' row has just been stored, so the list always has at least one entry.
                    Dim lhstring As String = String.Empty
                    For Each row As DataGridViewRow In DGV_labels.Rows
                        If Trim(row.Cells("valu").Value & String.Empty).Length > 0 Then
                            lhstring = lhstring & Val(row.Cells("valu").Value & String.Empty) & ","
                        End If
                    Next

                    ' The trailing comma is dropped. Example: values 30, "", 45 build "30,45," and
                    ' store "30,45". The new list reaches the database only when
                    ' update_PageSetting saves.
                    DGV.Rows(DGV.CurrentRow.Index).Cells("misc1").Value = Mid(lhstring, 1, Len(lhstring) - 1)
                    ' Same change marking as confirming in txtEdit. The count typed in txtEdit
                    ' becomes the row's choice.
                    If DGV("choice", DGV.CurrentRow.Index).Tag <> txtEdit.Text Then
                        'CHANGE IN FIELD
                        If DGV("condition", DGV.CurrentRow.Index).Value <> txtEdit.Text Then
                            DGV("wocond", DGV.CurrentRow.Index).Value = "yes"
                        Else
                            DGV("wocond", DGV.CurrentRow.Index).Value = "no"
                        End If
                    End If
                    DGV("choice", DGV.CurrentRow.Index).Value = txtEdit.Text

                    ' Unlike the txtEdit path, finishing on the last row does not prompt to save.
                    ' The grid is simply re-enabled, and the overlays are hidden.
                    If DGV.Rows.Count > (DGV.CurrentRow.Index + 1) Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("srno")
                        DGV.Enabled = True
                        DGV.Focus()
                    Else
                        DGV.Enabled = True
                        DGV.Focus()
                    End If
                    panelShadow.Visible = False
                    panelLabels.Visible = False
                    txtEdit.Visible = False
                End If

        End Select
    End Sub

End Class
