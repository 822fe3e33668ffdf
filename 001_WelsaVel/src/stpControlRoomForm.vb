''' <summary>
''' Lists setup questions from dtSetups in a grid and shows each one's current value, which is read
''' as a fixed-width slice of a text field in a dtSlipno row. The user edits the values in a text
''' box laid over the grid, and the edits are written back into dtSlipno. Load sizes the panels.
''' Pressing Enter in txtWhere calls Load_Setups, which builds the grid columns through design_DGV
''' on its first call. Enter on a grid row opens txtEdit, and Enter in txtEdit stores the value in
''' the cmd cell's Tag and sets the wocond flag. Escape in the grid calls Update_Mydt, closes this
''' form and shows softsetupmenuform again.
''' </summary>
Public Class stpControlRoomForm
    ''' <summary>
    ''' Holds the answer list of the row being edited. When it is non-empty, txtEdit is read-only
    ''' and txtEdit_KeyPress passes keys to ChangeTextForAll with this list; when it is empty, the
    ''' user types free text.
    ''' </summary>
    Public def As String

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        mainform.Show()
    End Sub


    ''' <summary>
    ''' Lines up the grid under the header labels and adds three visible columns whose widths copy
    ''' the labels, so the headings stay aligned. It then adds hidden columns that carry each
    ''' setup's source data.
    ''' </summary>
    Sub design_DGV()

        '*****************************************************
        'DATA GRID VIEW STRUCTURE DESIGN
        '*****************************************************
        lblSno.Left = 10
        ' lblComm is pinned to the right edge with a 10 px margin, and lblDesc fills the space
        ' between the number label and the command label.
        lblComm.Left = Me.Width - 10 - lblComm.Width
        lblDesc.Left = lblSno.Left + lblSno.Width
        lblDesc.Width = lblComm.Left - lblDesc.Left
        DGV.Top = 10
        DGV.Left = 10
        DGV.Width = lblSno.Width + lblDesc.Width + lblComm.Width
        ' Rounds the grid height down to whole 24 px rows. For example, a 500 px panel gives
        ' Int(480/24) = 20 rows, so the grid is 480 px high. The same 24 is used for
        ' RowTemplate.Height and for placing txtEdit in DGV_KeyDown.
        Dim l As Integer = Int((panelDGV.Height - 20) / 24)
        DGV.Height = l * 24
        DGV.RowTemplate.Height = 24

        txtEdit.Left = lblComm.Left + 3
        txtEdit.Top = DGV.Top

        txtEdit.Visible = False

        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Arial", Color.Blue, Color.Blue, Color.White, 2)
        ' Alternate rows are 10 darker in each colour channel; with the white background set in
        ' Load this is (245,245,245).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

        Dim i As Integer = 0

        DGV.Columns.Add("no", "no")
        DGV.Columns("no").Width = lblSno.Width
        DGV.Columns("no").Visible = True
        DGV.Columns("no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("no").DisplayIndex = i
        i = i + 1

        DGV.Columns.Add("desc", "desc")
        DGV.Columns("desc").Width = lblDesc.Width
        DGV.Columns("desc").Visible = True
        DGV.Columns("desc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("desc").DisplayIndex = i
        i = i + 1

        DGV.Columns.Add("cmd", "cmd")
        DGV.Columns("cmd").Width = lblComm.Width
        DGV.Columns("cmd").Visible = True
        DGV.Columns("cmd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("cmd").DisplayIndex = i

        ' The hidden columns let the other methods work from the grid alone. serial keys the row
        ' in dtSetups; fldname, Position, Length and Position2 locate the value's slice in
        ' dtSlipno; answer holds the option list; condition holds the value as loaded; wocond
        ' holds the changed flag.
        DGV.Columns.Add("serial", "serial")
        DGV.Columns("serial").Visible = False

        DGV.Columns.Add("fldname", "fldname")
        DGV.Columns("fldname").Visible = False

        DGV.Columns.Add("answer", "answer")
        DGV.Columns("answer").Visible = False

        DGV.Columns.Add("Position", "Position")
        DGV.Columns("Position").Visible = False
        DGV.Columns.Add("Length", "Length")
        DGV.Columns("Length").Visible = False

        DGV.Columns.Add("wocond", "wocond")
        DGV.Columns("wocond").Visible = False

        DGV.Columns.Add("condition", "condition")
        DGV.Columns("condition").Visible = False
        DGV.Columns.Add("Position2", "Position2")
        DGV.Columns("Position2").Visible = False
    End Sub

    ''' <summary>
    ''' Builds a RowFilter for dtSetups from the setup type and the search box, then appends one
    ''' grid row per matching setup. In ALL mode it also adds a red heading row before each style
    ''' group.
    ''' </summary>
    Sub Load_Setups()
        If DGV.Columns.Count = 0 Then design_DGV()


        Dim str As String = String.Empty
        ' In "ALL" mode any row with a style matches; otherwise only rows of the chosen style
        ' match.
        If softsetupmenuform.softsetupType = "ALL" Then
            str = "style is not null "
        Else
            str = "style='" & softsetupmenuform.softsetupType & "' "
        End If
        If Trim(txtSearch.Text).ToString.Length > 0 Then
            If txtWhere.Text = "In Start" Then
                Dim i As Integer = Len(txtSearch.Text.Trim)
                If txtSearch.Text.Trim.Length > 0 Then
                    ' "In Start" matches a prefix and "Anywhere" matches a substring. * is
                    ' bracketed because the DataView LIKE treats it as a wildcard, and quotes are
                    ' doubled to keep the literal intact, so o'k* becomes o''k[*].
                    str = str & " and question like '" & Replace(Replace(txtSearch.Text.Trim, "*", "[*]"), "'", "''") & "%' "
                End If
            ElseIf txtWhere.Text = "Anywhere" Then
                If txtSearch.Text.Trim.Length > 0 Then
                    str = str & " and question Like '%" & Replace(Replace(txtSearch.Text.Trim, "*", "[*]"), "'", "''") & "%' "
                End If
            End If
        End If


        ' The search panel is hidden only when dtSetups has rows. The caller checks this
        ' afterwards to decide whether to show the grid or return to the search.
        If dtSetups.Rows.Count > 0 Then
            panelSearch.Visible = False
            panelShadow.Visible = False

            Dim drvSetups As New DataView
            ' Sorting by style, then serial, keeps each style's rows together, which the heading
            ' check at the end of the loop depends on.
            drvSetups = New DataView(dtSetups, str, "style,serial", DataViewRowState.CurrentRows)
            For i As Integer = 0 To drvSetups.Count - 1
                Dim dr As DataRowView = drvSetups(i)
                Dim abcd As String = String.Empty
                ' Takes the fldname column of the dtSlipno row whose srno equals position2. If
                ' several rows match, the last one wins; if none matches, abcd stays empty.
                For Each rows As DataRow In dtSlipno.Select("srno=" & dr("position2"))
                    abcd = rows(dr("fldname")) & String.Empty
                Next

                If softsetupmenuform.softsetupType = "ALL" AndAlso i = 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("no").Value = ""
                        .Cells("desc").Value = UCase(dr("style"))
                        .Cells("desc").Style.ForeColor = Color.Red
                        .Cells("desc").Style.SelectionForeColor = Color.Yellow
                        .Cells("desc").Style.Font = New Font("Arial", 14, FontStyle.Bold)
                    End With
                End If

                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)


                    ' Proper-casing the search text to match the proper-cased question lets the
                    ' Replace below find it. For example, "rate" becomes "Rate", and the question
                    ' "SALE RATE" is shown as "Sale RATE".
                    txtSearch.Text = StrConv(txtSearch.Text, vbProperCase)

                    ' An answer of "@" leaves the number cell unset. DGV_KeyDown and Update_Mydt
                    ' treat such a row as not editable. Numbers count positions in the filtered
                    ' view.
                    If Trim(dr("answer") & String.Empty) <> "@" Then .Cells("no").Value = i + 1 & " "

                    .Cells("desc").Value = StrConv(dr("question"), vbProperCase)
                    If txtSearch.Text.Trim.Length > 0 Then .Cells("desc").Value = Replace(.Cells("desc").Value, txtSearch.Text.Trim, UCase(txtSearch.Text.Trim))
                    If Trim(dr("answer") & String.Empty) <> "@" Then
                        Try
                            ' Mid picks the stored value, so "ABCDEFG" with position 3 and length
                            ' 2 gives "CD". condition keeps the loaded value for change detection,
                            ' and Tag keeps the real value. Any error, such as a null position, is
                            ' swallowed and leaves the cells empty.
                            .Cells("condition").Value = Mid(abcd, dr("position"), dr("length"))
                            .Cells("cmd").Tag = Mid(abcd, dr("position"), dr("length"))

                            ' Rows whose description contains PASSWORD or KILL show one star per
                            ' character of the trimmed real value.
                            If InStr(UCase(.Cells("desc").Value), "PASSWORD") > 0 Or InStr(UCase(.Cells("desc").Value), "KILL") > 0 Then
                                .Cells("cmd").Value = New String("*", Len(Trim(.Cells("cmd").Tag)))
                            Else
                                .Cells("cmd").Value = Mid(abcd, dr("position"), dr("length"))
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    .Cells("serial").Value = dr("serial")
                    .Cells("answer").Value = dr("answer") & String.Empty
                    .Cells("fldname").Value = dr("fldname")
                    .Cells("Position").Value = dr("position")
                    .Cells("Length").Value = dr("length")
                    .Cells("wocond").Value = dr("wocond") & String.Empty
                    .Cells("Position2").Value = dr("position2")

                End With

                ' When the next row in the view has a different style, a heading for that next
                ' style is added after the current row.
                If softsetupmenuform.softsetupType = "ALL" AndAlso drvSetups.Count - 1 > i Then
                    If dr("style") <> drvSetups(i + 1).Item("style").ToString Then
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("no").Value = ""
                            .Cells("desc").Value = UCase(drvSetups(i + 1).Item("style").ToString)
                            .Cells("desc").Style.ForeColor = Color.Red
                            .Cells("desc").Style.SelectionForeColor = Color.Yellow
                            .Cells("desc").Style.Font = New Font("Arial", 14, FontStyle.Bold)
                        End With

                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Fills the main area with the form, stacks the header above the grid panel, and centres the
    ''' search panel with a shadow offset by 15 px. The grid panel stays hidden until a search finds
    ''' rows.
    ''' </summary>
    Private Sub stpControlRoomForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.White
        Me.Width = mainwidth
        Me.Height = mainheight
        Me.Top = 0
        Me.Left = 0

        lblTitle.Text = "Setups for " & softsetupmenuform.softsetupType
        panelHeader.Top = lblTitle.Height
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        ' design_DGV derives the row count from this height, so the grid must be built after Load.
        panelDGV.Height = Me.Height - panelDGV.Top
        panelDGV.Visible = False

        panelSearch.Left = (Me.Width - panelSearch.Width) / 2
        panelSearch.Top = (Me.Height - panelSearch.Height) / 2

        panelShadow.Width = panelSearch.Width
        panelShadow.Height = panelSearch.Height
        panelShadow.Left = panelSearch.Left + 15
        panelShadow.Top = panelSearch.Top + 15

    End Sub


    ''' <summary>
    ''' Late-bound sender: recolours whichever search box gains focus.
    ''' </summary>
    Private Sub txtS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter, txtWhere.Enter
        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub

    Private Sub txtS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Leave, txtWhere.Leave
        eventSender.BackColor = Color.LavenderBlush
        eventSender.ForeColor = Color.Navy
    End Sub


    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown, txtWhere.KeyDown
        ' Escape closes this form and then closes and re-shows softsetupmenuform.
        If e.KeyCode = 27 Then Me.Close() : softsetupmenuform.Close() : softsetupmenuform.Show()

        ' Enter in txtSearch moves on to txtWhere; Enter in txtWhere runs the search.
        If e.KeyCode = 13 Then
            If sender.Name = "txtSearch" Then
                txtWhere.Focus()
            Else

                Load_Setups()

                ' panelSearch is still visible when dtSetups was empty, so in that case the grid
                ' stays hidden.
                If DGV.Rows.Count > 0 Then
                    If Not panelSearch.Visible Then
                        panelDGV.Visible = True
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

        ' Every key pressed in txtWhere is passed to ChangeTextForAll with the two allowed modes.
        If sender.Name = "txtWhere" Then ChangeTextForAll(Me, e.KeyCode, txtWhere, "Anywhere,In Start")

    End Sub

    ''' <summary>
    ''' Leaving the grid switches the selection to red text on the form background; entering it
    ''' restores white on blue.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Red
    End Sub

    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Places txtEdit over the current row, e.g. row 7 with row 3 first visible gives
        ' (7-3)*24+10 = 106. This relies on the 24 px rows set in design_DGV.
        If e.KeyCode = 13 And DGV.Item("no", DGV.CurrentRow.Index).Value <> "" Then
            txtEdit.Top = (DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 24 + DGV.Top
            txtEdit.Visible = True


            txtEdit.PasswordChar = ""

            ' An empty answer means free text limited to the setup's Length; masked rows edit the
            ' real value from Tag. Otherwise the box is read-only and def takes the answer list.
            If DGV.Item("answer", DGV.CurrentRow.Index).Value & String.Empty = "" Then
                def = ""
                txtEdit.ReadOnly = False
                txtEdit.MaxLength = Val(DGV.Item("Length", DGV.CurrentRow.Index).Value)
                If InStr(UCase(DGV.Item("desc", DGV.CurrentRow.Index).Value), "PASSWORD") > 0 _
                    Or InStr(UCase(DGV.Item("desc", DGV.CurrentRow.Index).Value), "KILL") > 0 Then
                    txtEdit.PasswordChar = "*"
                    txtEdit.Text = DGV.Item("cmd", DGV.CurrentRow.Index).Tag
                Else
                    txtEdit.PasswordChar = ""
                    txtEdit.Text = DGV.Item("cmd", DGV.CurrentRow.Index).Value
                End If
            Else
                txtEdit.ReadOnly = True
                def = DGV.Item("answer", DGV.CurrentRow.Index).Value
                txtEdit.MaxLength = 250

                txtEdit.Text = DGV.Item("cmd", DGV.CurrentRow.Index).Value

            End If
            txtEdit.Focus()
            ' Marking the key handled stops the grid from also moving to the next row on Enter.
            e.Handled = True

        ElseIf e.KeyCode = 27 Then
            ' Edits are written into dtSlipno before the form closes and the menu is shown and
            ' aligned again.
            Update_Mydt()
            Me.Close()
            softsetupmenuform.Visible = True
            softsetupmenuform.AlignMe()
        End If
    End Sub

    ''' <summary>
    ''' Paints every cell itself so that search text is highlighted case-insensitively. It draws the
    ''' background, then the highlight, then the content, so the text stays on top.
    ''' </summary>
    Private Sub DGV_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV.CellPainting
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            'DataGridView Cells - DataGridView Cell on Text Search Highlight 
            e.Handled = True
            e.PaintBackground(e.CellBounds, True)

            Dim searchValue As String = txtSearch.Text.Trim
            If Not String.IsNullOrEmpty(searchValue) Then
                ' DirectCast assumes the formatted value is a String.
                Dim valueStr As String = DirectCast(e.FormattedValue, String)

                Dim index As Integer = valueStr.ToLower.IndexOf(searchValue.ToLower)
                If index >= 0 Then
                    Dim rect As New Rectangle
                    rect.Y = e.CellBounds.Y + 2

                    rect.Height = e.CellBounds.Height - 5
                    Dim s1 As String = valueStr.Substring(0, index)
                    Dim s2 As String = valueStr.Substring(index, searchValue.Length)
                    Dim size1 As Size = TextRenderer.MeasureText(e.Graphics, s1, e.CellStyle.Font, e.CellBounds.Size)
                    Dim size2 As Size = TextRenderer.MeasureText(e.Graphics, s2, e.CellStyle.Font, e.CellBounds.Size)

                    ' The highlight starts after the measured prefix width, less 5 px of
                    ' TextRenderer padding, e.g. a 40 px prefix puts it at the cell X plus 35. A
                    ' prefix 5 px wide or less starts it 2 px into the cell.
                    If size1.Width > 5 Then
                        rect.X = e.CellBounds.X + size1.Width - 5
                        rect.Width = size2.Width - 6
                    Else
                        rect.X = e.CellBounds.X + 2
                        rect.Width = size2.Width - 6
                    End If

                    Dim b As SolidBrush
                    ' Selected cells get DarkGoldenrod and others GreenYellow; the brush is
                    ' disposed for each cell.
                    If (e.State And DataGridViewElementStates.Selected) <> 0 Then
                        b = New SolidBrush(Color.DarkGoldenrod)
                    Else
                        b = New SolidBrush(Color.GreenYellow)
                    End If
                    e.Graphics.FillRectangle(b, rect)
                    b.Dispose()
                End If
            End If

            e.PaintContent(e.CellBounds)
        End If
    End Sub
    ''' <summary>
    ''' Scrolls by the system lines-per-notch, clamped to the first and last row, and moves the
    ''' current cell to the top visible row. Only deltas of exactly ±120 scroll; e.g. first row 10
    ''' with 3 lines scrolled down gives 13.
    ''' </summary>
    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim r1 As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim i As Integer = SystemInformation.MouseWheelScrollLines

        Select Case e.Delta
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, r1 + i)
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, r1 - i)
        End Select

        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("no")
        DGV.Focus()
    End Sub

    Private Sub txtEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdit.KeyDown
        ' A value different from Tag is compared with the loaded value: a difference sets wocond
        ' to "yes" in the grid and in every dtSetups row with the same serial, and a return to the
        ' loaded value sets "no".
        If e.KeyCode = 13 Then
            If DGV.Item("cmd", DGV.CurrentRow.Index).Tag <> txtEdit.Text Then
                If DGV.Item("condition", DGV.CurrentRow.Index).Value <> txtEdit.Text Then
                    DGV.Item("wocond", DGV.CurrentRow.Index).Value = "yes"
                    For Each r As DataRow In dtSetups.Select("serial=" & DGV.Item("serial", DGV.CurrentRow.Index).Value)
                        r("wocond") = "yes"
                    Next r

                Else
                    DGV.Item("wocond", DGV.CurrentRow.Index).Value = "no"
                    For Each r As DataRow In dtSetups.Select("serial=" & DGV.Item("serial", DGV.CurrentRow.Index).Value)
                        r("wocond") = "no"
                    Next r
                End If

            End If

            ' For masked rows the cell shows stars and Tag keeps the typed text; Update_Mydt saves
            ' Tag.
            If InStr(UCase(DGV.Item("desc", DGV.CurrentRow.Index).Value), "PASSWORD") > 0 _
                Or InStr(UCase(DGV.Item("desc", DGV.CurrentRow.Index).Value), "KILL") > 0 Then
                DGV.Item("cmd", DGV.CurrentRow.Index).Value = New String("*", Len(Trim(txtEdit.Text)))
                DGV.Item("cmd", DGV.CurrentRow.Index).Tag = txtEdit.Text
            Else
                DGV.Item("cmd", DGV.CurrentRow.Index).Value = txtEdit.Text
                DGV.Item("cmd", DGV.CurrentRow.Index).Tag = txtEdit.Text
            End If

            ' Moves to the next row when there is one, so repeated Enters walk down the list.
            If DGV.Rows.Count > DGV.CurrentRow.Index + 1 Then

                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("no")
                DGV.Focus()
            Else
                DGV.Focus()
            End If
            txtEdit.Visible = False


        ElseIf e.KeyCode = Keys.Escape Then
            DGV.Focus()
            txtEdit.Visible = False

        End If
    End Sub

    Private Sub txtEdit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEdit.KeyPress
        ' With def empty, keys reach the box as normal typing.
        If def.Length > 0 Then ChangeTextForAll(Me, Asc(e.KeyChar), txtEdit, def)
    End Sub


    ''' <summary>
    ''' For each numbered row, pads the dtSlipno field with 250 spaces and overwrites the slice at
    ''' Position with the Tag value, cut or space-padded to Length. For example, "ABCDEFG" with
    ''' Position 3, Length 2 and value "X" becomes "ABX EFG" plus the padding.
    ''' </summary>
    Sub Update_Mydt()
        Dim str As String = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("no", i).Value <> "" Then
                Dim abcd As String = DGV.Item("Position", i).Value
                Dim pos As Integer = DGV.Item("Length", i).Value
                Dim strtosave As String = DGV.Item("cmd", i).Tag
                For Each rw As DataRow In dtSlipno.Select("srno=" & DGV.Item("Position2", i).Value)
                    Dim fld As String = DGV.Item("fldname", i).Value
                    str = rw(fld) & Space(250)
                    Mid(str, abcd, pos) = Mid(strtosave, 1, pos) & Space(pos - Len(Mid(strtosave, 1, pos)))
                    rw(fld) = str
                Next
            End If
        Next
        ' AcceptChanges marks the edited dtSlipno rows as unchanged.
        dtSlipno.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Colours each row by its wocond flag after painting: "yes" gives pale green and "no" gives
    ''' white. Any other value leaves the row's style as it is.
    ''' </summary>
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If Trim(DGV.Item("wocond", e.RowIndex).Value & String.Empty) = "yes" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.PaleGreen
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.PaleGreen
        ElseIf Trim(DGV.Item("wocond", e.RowIndex).Value & String.Empty) = "no" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.White
        End If
    End Sub
End Class
