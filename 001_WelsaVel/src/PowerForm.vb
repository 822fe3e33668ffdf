' Shows one user's permission answers in an editable grid and writes the edited answers back to
' that user's powers record. Each answer is a fixed-width slice of one text field in the user's
' single powers row. Each setups row names that field, the slice position and the slice length,
' and these are carried in hidden grid columns. Enter in txtWhere calls Load_DGV, which rebuilds
' the columns through DGV_Columns and then fills the rows. Enter on a grid row opens txtEdit over
' the choice cell, and Enter in txtEdit stores the text and marks the row. Escape on the grid can
' call power_update, which splices every slice back into its field, copies the result to group
' members when MeAs is "group", and passes the list to UpdateGroupedUserPowers.
Imports System.Web.Script.Serialization

Public Class PowerForm
    ''' <summary>
    ''' Id of the user being edited. It is concatenated into every powers query, becomes Userid of
    ''' the first saved record, and is the typeId that group members are found by.
    ''' </summary>
    Public myUserId As Double
    Public myUserName As String
    ''' <summary>
    ''' Comma-separated list of allowed answers for the row open in txtEdit, taken from its hidden
    ''' ans cell. When it is empty the editor takes free typing and txtEdit_KeyPress does nothing.
    ''' </summary>
    Public def As String
    ''' <summary>
    ''' Only two values change behaviour. "user" limits the setups query to rows with misc1='user',
    ''' and "group" makes power_update copy the saved powers to member logins. Any other value,
    ''' including the empty default, adds no filter and copies to no one.
    ''' </summary>
    Public MeAs As String = String.Empty
    Public array(200, 10) As String
    ''' <summary>
    ''' Theme colours cached once in PowerForm_Load so that the grid's Enter handler and the
    ''' alternating-row shade use the same palette.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, colorMybaseSelectedBack,
                                   colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color

    Public Sub New()
        InitializeComponent()
        ' As an MDI child, the form's Left and Top of 0 set in Load are measured from the parent's
        ' client area, not from the screen.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Lays out the form before any search runs. The header labels are sized and placed here, and
    ''' DGV_Columns later copies their widths into the grid columns so that headers and cells line
    ''' up.
    ''' </summary>
    Private Sub PowerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Fills ColorMenuModule's shared colour fields for the Register menu. It must run before
        ' the six reads below, or they would pick up whatever palette was loaded last.
        ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Register)
        colorMybaseBack = ColorMenuModule.ColorFormBack
        colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        colorMybaseTextFore = ColorMenuModule.ColorTextFore
        colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        Me.BackColor = colorMybaseBack

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        lblTitle.Text = "Powers for : " + myUserName
        txtEdit.Text = ""
        txtEdit.Visible = False
        ' Centres the search panel. "/" yields a Double that is rounded when stored in an Integer.
        ' For example, a form 1001 wide and a panel 400 wide give 300.5, which rounds to even and
        ' becomes 300.
        panelSearch.Left = (Me.Width - panelSearch.Width) / 2
        panelSearch.Top = (Me.Height - panelSearch.Height) / 2

        panelShadow.Width = panelSearch.Width
        panelShadow.Height = panelSearch.Height
        ' The shadow panel has the panel's size and sits 15 pixels right and down, so it shows as
        ' a drop shadow behind the search box.
        panelShadow.Left = panelSearch.Left + 15
        panelShadow.Top = panelSearch.Top + 15
        lblSRno.Visible = True
        lblMain.Visible = True
        lblSub.Visible = True
        lblOpt.Visible = True
        lblChoice.Visible = True
        lblSRno.Width = 85
        lblMain.Width = 270
        lblSub.Width = 390
        lblOpt.Width = 300
        lblChoice.Width = 155
        ' Moveing Title 
        lblChoice.Left = Me.Width - lblChoice.Width - 20
        lblOpt.Left = lblChoice.Left - lblOpt.Width
        lblSub.Left = lblOpt.Left - lblSub.Width
        lblSRno.Left = DGV.Left
        lblMain.Left = lblSRno.Left + lblSRno.Width
        lblMain.Width = lblSub.Left - lblMain.Left
        'Formating DataGridView
        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Arial",
                               Color.Black, colorMybaseSelectedBack, Color.White, 4)
        ' Alternating rows are 10 darker on each channel than the form's back colour, so
        ' (240,240,240) gives (230,230,230). RGB packs an OLE colour value and FromOle turns it
        ' back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' The editor is 5 pixels narrower than the choice header, and DGV_KeyDown places it 5
        ' pixels to the right of lblChoice.Left, so it fits inside that column.
        txtEdit.Width = lblChoice.Width - 5


    End Sub

    ''' <summary>
    ''' Builds the grid from nothing on every search. Removing all columns also drops every row, so
    ''' Load_DGV needs no separate row clear. The five visible columns take their widths from the
    ''' matching header labels. The hidden columns carry what editing and saving need for each row:
    ''' the setups serial, the allowed-answer list, the field/position/length of the slice, a change
    ''' marker used by RowPostPaint, and the value as loaded.
    ''' </summary>
    Sub DGV_Columns()
        Try
            DGV.Columns.Clear()
            ' Counts display positions so the visible columns appear in the order they are added.
            Dim x As Integer = 0
            ' // COLUMN 1 == Column Name //
            DGV.Columns.Add("srno", "srno")
            DGV.Columns("srno").DisplayIndex = x
            DGV.Columns("srno").Width = lblSRno.Width
            DGV.Columns("srno").Visible = True
            DGV.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            x = x + 1
            ' // COLUMN 2 == Column Name //
            DGV.Columns.Add("main", "main")
            DGV.Columns("main").DisplayIndex = x
            DGV.Columns("main").Width = lblMain.Width
            DGV.Columns("main").Visible = True
            DGV.Columns("main").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            x = x + 1
            ' // COLUMN 3 == Column Name //
            DGV.Columns.Add("sub", "sub")
            DGV.Columns("sub").DisplayIndex = x
            DGV.Columns("sub").Width = lblSub.Width
            DGV.Columns("sub").Visible = True
            DGV.Columns("sub").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            '// ====  Opt ==== // 
            x = x + 1
            ' // COLUMN 4 == Column Name //
            DGV.Columns.Add("opt", "opt")
            DGV.Columns("opt").DisplayIndex = x
            DGV.Columns("opt").Width = lblOpt.Width
            DGV.Columns("opt").Visible = True
            DGV.Columns("opt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' ====  Choice ==== // 
            x = x + 1
            ' // COLUMN 5 == Column Name //
            DGV.Columns.Add("choice", "choice")
            DGV.Columns("choice").DisplayIndex = x
            DGV.Columns("choice").Width = lblChoice.Width
            DGV.Columns("choice").Visible = True
            DGV.Columns("choice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' A large bold monospaced font for the answer column, where each character is usually
            ' a separate flag in the slice.
            DGV.Columns("choice").DefaultCellStyle.Font = New Font("Courier New", 20, FontStyle.Bold)
            DGV.Columns("choice").DefaultCellStyle.ForeColor = ColorTextFore
            DGV.Columns("choice").DefaultCellStyle.SelectionForeColor = Color.Yellow
            ' The hidden columns below are found by name elsewhere, so renaming any of them breaks
            ' Load_DGV, the edit handlers and power_update.
            DGV.Columns.Add("serial", "serial")
            DGV.Columns("serial").Visible = False
            DGV.Columns.Add("ans", "ans")
            DGV.Columns("ans").Visible = False
            DGV.Columns.Add("fld", "fld")
            DGV.Columns("fld").Visible = False
            DGV.Columns.Add("pos", "pos")
            DGV.Columns("pos").Visible = False
            DGV.Columns.Add("lng", "lng")
            DGV.Columns("lng").Visible = False
            DGV.Columns.Add("wocond", "wocond")
            DGV.Columns("wocond").Visible = False
            DGV.Columns.Add("condition", "condition")
            DGV.Columns("condition").Visible = False
        Catch ex As Exception
            ' On failure the grid may be left with only some of its columns, and Load_DGV then
            ' carries on filling rows against them.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from two queries: the user's powers row supplies the current answers, and
    ''' setups supplies one question per row. If either query fails, including when no powers row
    ''' exists for myUserId, the outer catch stops filling silently and leaves the grid with
    ''' whatever rows were added.
    ''' </summary>
    Sub Load_DGV()
        Dim scon As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Try
            Call DGV_Columns()
            Dim str As String = String.Empty

            scon.ConnectionString = connectionStringLogin
            scon.Open()
            str = "select * from powers where userid=" + CStr(myUserId)
            Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(str, scon)
            Dim dtstP As DataSet = New DataSet
            adp.Fill(dtstP, "power")
            ' Only the first powers row for the user is used. Every choice cell is cut from this
            ' row.
            Dim drP As DataRow = dtstP.Tables("power").Rows(0)

            Dim strcond As String = String.Empty
            Dim searchText As String = String.Empty
            ' The search text is matched against both question and subm. "In Start" builds a
            ' prefix pattern (e.g. "pri" becomes "pri%"), and "Anywhere" builds a contains pattern
            ' ("%pri%"). Any other txtWhere text adds no condition and loads all rows.
            If (Trim(txtSearch.Text).ToString.Length > 0) Then
                If txtWhere.Text = "In Start" Then
                    If (Len(txtSearch.Text.Trim) > 0) Then
                        strcond = " where (question like ? or subm like ?) "
                        searchText = txtSearch.Text.Trim + "%"
                    End If
                ElseIf (txtWhere.Text = "Anywhere") Then
                    If (txtSearch.Text.Trim.Length > 0) Then
                        strcond = " where (question Like ? or subm Like ?) "
                        searchText = "%" + txtSearch.Text.Trim + "%"
                    End If
                End If
            End If
            ' Joins the MeAs filter to whatever condition is already present. With a search it
            ' appends " and misc1='user'". Without one it starts the clause with " where
            ' misc1='user'". An empty MeAs, or any value other than "user", adds nothing.
            If (strcond.Length > 0 And MeAs.Length > 0) Then
                If MeAs = "user" Then
                    strcond += " and misc1='user'"
                End If
            Else
                If (MeAs.Length > 0) Then
                    If MeAs = "user" Then
                        strcond += " where misc1='user'"
                    End If
                End If
            End If
            ' Sorting by mainm first keeps each menu's questions together. The loop below relies
            ' on this to insert a single red header row each time mainm changes.
            str = "select * from setups " + strcond + " order by mainm,serial"
            Dim adpS As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(str, scon)
            ' OleDb parameters are positional, so the same pattern is bound twice to fill the two
            ' "?" marks. They are added only when a search condition, and so the placeholders,
            ' exists.
            If (searchText.Length > 0) Then
                adpS.SelectCommand.Parameters.AddWithValue("?", searchText)
                adpS.SelectCommand.Parameters.AddWithValue("?", searchText)
            End If
            Dim dtst As DataSet = New DataSet
            adpS.Fill(dtst, "stp")
            ' Both datasets are already filled, so the loop below works on disconnected rows.
            scon.Close()
            For i = 0 To dtst.Tables("stp").Rows.Count - 1
                Dim dr As DataRow = dtst.Tables("stp").Rows(i)
                ' The first record gets a header row for its own menu. Later headers are added
                ' after a record, when the next record's menu differs.
                If (i = 0) Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("srno").Value = ""
                        .Cells("main").Value = UCase(dr("mainm"))
                        .Cells("main").Style.ForeColor = Color.Red
                        .Cells("main").Style.SelectionForeColor = Color.Yellow
                        .Cells("main").Style.Font = New Font("Arial", 18, FontStyle.Bold)
                    End With
                End If

                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' Numbered rows get "n " in srno while header rows get "". DGV_KeyDown, the
                    ' wheel handler and power_update all use an empty srno to skip headers.
                    ' Numbering runs on across menus and does not restart at 1.
                    .Cells("srno").Value = i + 1 & " "
                    .Cells("main").Value = " " & dr("subm")
                    .Cells("sub").Value = dr("question")
                    .Cells("opt").Value = dr("opt")
                    ' Cuts the current answer out of the powers field named by the setups row. For
                    ' example, fldname pow1 with position 5 and length 2 over "YNYNAB" gives "AB".
                    ' If the lookup or Mid fails, the exception is swallowed and the cell stays
                    ' unset.
                    Try : .Cells("choice").Value = Mid(drP.Item(dr("fldname")), dr("position"), dr("length"))
                    Catch ex As Exception

                    End Try

                    ' condition keeps the loaded value so that txtEdit_KeyDown can tell a real
                    ' change from a change back to the original. A cleared wocond leaves the row
                    ' at its normal colour.
                    .Cells("condition").Value = .Cells("choice").Value
                    .Cells("wocond").Value = String.Empty
                    .Cells("serial").Value = dr("serial")
                    ' For this one question the allowed answers come from the supportall codes on
                    ' the main connection rather than from setups. Each code is followed by a
                    ' comma, and the last comma is cut off below.
                    If dr("subm") = "Allow User wise Store" Then
                        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection
                        con.ConnectionString = connectionString
                        con.Open()
                        str = "select scode from supportall where sgcode='GODWON' and scode<>'Y' order by SCODE "
                        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(str, con)
                        Dim datatable As New DataTable()
                        adapter.Fill(datatable)
                        con.Close()
                        Dim code As String = String.Empty
                        For Each r As DataRow In datatable.Rows
                            code += (r("scode") & ",")
                        Next
                        ' Drops the trailing comma, so "A,B," becomes "A,B". If no codes are
                        ' found, ans stays "" and the row becomes free typing.
                        If (code.Length > 0) Then
                            code = Mid(code, 1, Len(code) - 1)
                        End If
                        .Cells("ans").Value = code
                    Else
                        .Cells("ans").Value = dr("answer")
                    End If
                    ' Rows with these two serials take their answer lists from the shared
                    ' listOfCompanyCode and listOfCompanyYear. This replaces whatever was set just
                    ' above.
                    If (dr("serial") = 174) Then
                        .Cells("ans").Value = listOfCompanyCode
                    End If
                    If (dr("serial") = 175) Then
                        .Cells("ans").Value = listOfCompanyYear
                    End If

                    .Cells("fld").Value = dr("fldname")
                    .Cells("pos").Value = dr("position")
                    .Cells("lng").Value = dr("length")
                End With
                ' Adds a header for the next record's menu when it differs. The Count - 1 > i test
                ' keeps the last record from reading past the end. Records with mainm A, A, B
                ' give: header A, 1, 2, header B, 3.
                If dtst.Tables("stp").Rows.Count - 1 > i AndAlso dr("mainm") <> dtst.Tables("stp").Rows(i + 1)("mainm").ToString Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("srno").Value = ""
                        .Cells("main").Value = UCase(dtst.Tables("stp").Rows(i + 1)("mainm").ToString)
                        .Cells("main").Style.ForeColor = Color.Red
                        .Cells("main").Style.SelectionForeColor = Color.Yellow
                        .Cells("main").Style.Font = New Font("Arial", 18, FontStyle.Bold)
                    End With
                End If
            Next
        Catch ex As Exception
        End Try
        ' Runs on both the success and failure paths. The search panel is hidden even when nothing
        ' loaded, and txtSearch_KeyDown checks the row count to show it again.
        scon.Close()
        panelSearch.Visible = False
        panelShadow.Visible = False
    End Sub


    ''' <summary>
    ''' While the grid is not focused, the selection background matches the form, so the selected
    ''' row shows only through its blue text. DGV_Enter restores the theme highlight.
    ''' </summary>
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorSelectedFore
    End Sub

    ''' <summary>
    ''' Enter on a numbered row places txtEdit over its choice cell. Top is the row's offset from
    ''' the first visible row times 28, plus DGV.Top. With the current row 12 and the first visible
    ''' row 10, that is DGV.Top + 56.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter And DGV("srno", DGV.CurrentRow.Index).Value <> "" Then
            txtEdit.Top = (DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
            txtEdit.Left = lblChoice.Left + 5
            txtEdit.Visible = True
            ' An empty answer list means free text limited to the slice length, so "3" in lng
            ' allows three characters. A non-empty list makes the box read-only, puts the list in
            ' def, and leaves keystrokes to ChangeTextForAll through txtEdit_KeyPress.
            If (DGV("ans", DGV.CurrentRow.Index).Value = "") Then
                def = ""
                txtEdit.ReadOnly = False
                txtEdit.MaxLength = Val(DGV("lng", DGV.CurrentRow.Index).Value)
            Else
                txtEdit.ReadOnly = True
                def = DGV("ans", DGV.CurrentRow.Index).Value
                txtEdit.MaxLength = 250
            End If
            txtEdit.Text = DGV("choice", DGV.CurrentRow.Index).Value
            txtEdit.Focus()
            ' Marks Enter as handled so the grid does not also act on it, which keeps the current
            ' row the one the editor was opened for.
            e.Handled = True
        End If

        ' Yes writes the changes through power_update before calling power() and closing. No
        ' closes without writing. Cancel keeps the form open. Both closing paths enable and focus
        ' userlistform.
        If e.KeyCode = Keys.Escape Then
            reply = MsgBox("Save Changes", MsgBoxStyle.YesNoCancel)
            If reply = vbYes Then
                power_update()
                Call power()
                Me.Close()
                userlistform.Enabled = True
                userlistform.Focus()
            ElseIf reply = vbNo Then
                Me.Close()
                userlistform.Enabled = True
                userlistform.Focus()
            Else
                DGV.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scrolls by the system's lines-per-notch, clamped to the row range. With the first visible
    ''' row at 10 and 3 lines, one notch down makes it 13. Only exact ±120 deltas scroll, but every
    ''' wheel event moves the current cell to the first visible row.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim CurrentFirstDisplayedScrollingRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim MouseWheelScrollLines As Integer = SystemInformation.MouseWheelScrollLines

        Select Case e.Delta
            Case Is = -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, CurrentFirstDisplayedScrollingRowIndex + MouseWheelScrollLines)
            Case Is = 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, (CurrentFirstDisplayedScrollingRowIndex - MouseWheelScrollLines))
        End Select

        ' Keeps the current row on screen, so that the offset used by DGV_KeyDown to place txtEdit
        ' is never negative.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("srno")
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Enter commits the text. wocond becomes "yes" when the new text differs from both the current
    ''' and the loaded value, and "no" when it equals the loaded value. If the text matches the
    ''' current value, wocond is left as it was. Loaded "Y", typed "N" gives "yes" and a green row;
    ''' typing "Y" back gives "no" and a white row.
    ''' </summary>
    Private Sub txtEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            If DGV("choice", DGV.CurrentRow.Index).Value <> txtEdit.Text Then
                If DGV("condition", DGV.CurrentRow.Index).Value <> txtEdit.Text Then
                    DGV("wocond", DGV.CurrentRow.Index).Value = "yes"
                Else
                    DGV("wocond", DGV.CurrentRow.Index).Value = "no"
                End If
            End If
            DGV("choice", DGV.CurrentRow.Index).Value = txtEdit.Text
            ' Moves to the next row after committing so answers can be entered one after another.
            ' On the last row, focus just returns to the grid.
            If (DGV.Rows.Count > DGV.CurrentRow.Index + 1) Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("srno")
                DGV.Focus()
            Else
                DGV.Focus()
            End If
            txtEdit.Visible = False
        End If
        ' Escape closes the editor without touching the cell, so the typed text is discarded.
        If e.KeyCode = Keys.Escape Then
            DGV.Focus()
            txtEdit.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only rows that have an allowed-answer list pass keystrokes on to ChangeTextForAll. Free-text
    ''' rows type normally.
    ''' </summary>
    Private Sub txtEdit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEdit.KeyPress
        If def.Length > 0 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtEdit, def)
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid's answers. It re-reads the user's powers row, splices each numbered row's
    ''' choice into its field at pos/lng, builds a PowersTableClass from the row, adds copies for
    ''' group members when MeAs is "group", and sends them all to UpdateGroupedUserPowers. drP is
    ''' only changed in memory here and is never written back through the adapter.
    ''' </summary>
    Sub power_update()
        Dim pos, lng As Integer
        Dim inputstring, fldname As String
        Dim fld As Object
        Dim scon As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Try
            scon.ConnectionString = connectionStringLogin
            scon.Open()
            Dim MyString1 As String = "select * from powers where userid=" + CStr(myUserId)
            Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(MyString1, scon)
            Dim dtstP As DataSet = New DataSet
            adp.Fill(dtstP, "power")
            Dim drP As DataRow = dtstP.Tables("power").Rows(0)
            ' Carries the company code from the serial-174 row to the serial-175 row. It only
            ' holds the edited code if the 174 row comes earlier in the grid; otherwise the check
            ' at 175 uses "0".
            Dim ConpanyCodeS As String = "0"
            For i = 0 To DGV.Rows.Count - 1
                ' Header rows have an empty srno and carry no field data, so they are skipped.
                If DGV("srno", i).Value <> "" Then
                    inputstring = DGV("choice", i).Value
                    pos = DGV("pos", i).Value
                    lng = DGV("lng", i).Value
                    fldname = DGV("fld", i).Value
                    ' Pads the field with 255 spaces. A Mid assignment never lengthens a string,
                    ' so a slice past the stored length would otherwise be cut short. The padding
                    ' is removed again by RTrim when Pow1-Pow9 are copied below.
                    fld = drP.Item(fldname) & Space(255)
                    ' A non-"0" company code is kept only if some CompDT row of the type named in
                    ' the filter has an id whose first character equals the input. With no match
                    ' it becomes "0". The loop does nothing but set the flag when any row is
                    ' returned.
                    If Trim(DGV("serial", i).Value) = "174" And inputstring <> "0" Then
                        Dim contmp As Boolean = False
                        Dim selects() As DataRow = CompDT.Select("type='ZZZZZ' and substring(id,1,1)='" + inputstring + "' ")
                        For j As Integer = 0 To selects.Length - 1
                            Dim row As DataRow = selects(j)
                            contmp = True
                        Next
                        If contmp = False Then
                            inputstring = "0"
                        End If
                        ConpanyCodeS = inputstring
                    ElseIf Trim(DGV("serial", i).Value) = "174" Then
                        ConpanyCodeS = inputstring
                    End If
                    ' A non-"00" year is kept only if CompDT has a row of the second filter type
                    ' whose id is the company code followed by the input. Company "3" with input
                    ' "24" looks up id '324'. With no match it becomes "00".
                    If (Trim(DGV("serial", i).Value) = "175" And inputstring <> "00") Then
                        Dim contmp As Boolean = False
                        Dim selects() As DataRow = CompDT.Select("type='ZZZZZYYYY' and id='" + ConpanyCodeS + inputstring + "' ")
                        For j As Integer = 0 To selects.Length - 1
                            Dim row As DataRow = selects(j)
                            contmp = True
                        Next
                        If contmp = False Then
                            inputstring = "00"
                        End If
                    End If
                    ' Always writes exactly lng characters: a longer input is cut and a shorter
                    ' one is padded with spaces. With lng 3, "ABCD" becomes "ABC" and "AB" becomes
                    ' "AB ".
                    Mid(fld, pos, lng) = Strings.Left(inputstring, lng) _
                        + Space(lng - Len(Strings.Left(inputstring, lng)))
                    drP.Item(fldname) = fld
                End If
            Next
            ' The group queries below still pass scon to their adapters. Fill opens a closed
            ' connection itself and closes it again afterwards.
            scon.Close()
            ' The first entry is always the edited user. Group members are appended after it.
            Dim myPowers As New List(Of UserModels.PowersTableClass)
            Try
                Dim nextPowers As New UserModels.PowersTableClass()
                nextPowers.Userid = myUserId
                ' Concatenating String.Empty turns DBNull into "" so that a null column does not
                ' throw when assigned to a String property.
                nextPowers.Username = drP.Item("username") & String.Empty
                nextPowers.Userpass = drP.Item("userpass") & String.Empty
                nextPowers.Mainhot = drP.Item("mainhot") & String.Empty
                nextPowers.Itemdeleteable = drP.Item("Itemdeleteable") & String.Empty
                nextPowers.Ledgerdeleteable = drP.Item("Ledgerdeleteable") & String.Empty
                nextPowers.Itemeditable = drP.Item("Itemeditable") & String.Empty
                nextPowers.Ledgereditable = drP.Item("Ledgereditable") & String.Empty
                nextPowers.Misc1 = drP.Item("misc1") & String.Empty
                nextPowers.Misc2 = drP.Item("misc2") & String.Empty
                nextPowers.Misc3 = drP.Item("misc3") & String.Empty
                nextPowers.Misc4 = drP.Item("misc4") & String.Empty
                nextPowers.Misc5 = drP.Item("misc5") & String.Empty
                nextPowers.Misc6 = drP.Item("misc6") & String.Empty
                nextPowers.Misc7 = drP.Item("misc7") & String.Empty
                ' RTrim removes the 255-space padding added during splicing, so only the real
                ' content of each pow field is sent.
                nextPowers.Pow1 = RTrim(drP.Item("pow1") & String.Empty)
                nextPowers.Pow2 = RTrim(drP.Item("pow2") & String.Empty)
                nextPowers.Pow3 = RTrim(drP.Item("pow3") & String.Empty)
                nextPowers.Pow4 = RTrim(drP.Item("pow4") & String.Empty)
                nextPowers.Pow5 = RTrim(drP.Item("pow5") & String.Empty)
                nextPowers.Pow6 = RTrim(drP.Item("pow6") & String.Empty)
                nextPowers.Pow7 = RTrim(drP.Item("pow7") & String.Empty)
                nextPowers.Pow8 = RTrim(drP.Item("pow8") & String.Empty)
                nextPowers.Pow9 = RTrim(drP.Item("pow9") & String.Empty)
                ' The day fields are trimmed on both sides, unlike the pow fields, which keep
                ' their leading spaces because slice positions count from the left.
                nextPowers.SbDay = Trim(drP.Item("SbDay") & String.Empty)
                nextPowers.ScDay = Trim(drP.Item("ScDay") & String.Empty)
                nextPowers.PbDay = Trim(drP.Item("PbDay") & String.Empty)
                nextPowers.PcDay = Trim(drP.Item("PcDay") & String.Empty)
                nextPowers.SiDay = Trim(drP.Item("SiDay") & String.Empty)
                nextPowers.SrDay = Trim(drP.Item("SrDay") & String.Empty)
                nextPowers.SoDay = Trim(drP.Item("SoDay") & String.Empty)
                nextPowers.PoDay = Trim(drP.Item("PoDay") & String.Empty)
                nextPowers.SjDay = Trim(drP.Item("SjDay") & String.Empty)
                nextPowers.SrbDay = Trim(drP.Item("SrbDay") & String.Empty)
                nextPowers.SrcDay = Trim(drP.Item("SrcDay") & String.Empty)
                nextPowers.PrbDay = Trim(drP.Item("PrbDay") & String.Empty)
                nextPowers.PrcDay = Trim(drP.Item("PrcDay") & String.Empty)
                nextPowers.SrebDay = Trim(drP.Item("SrebDay") & String.Empty)
                nextPowers.SrecDay = Trim(drP.Item("SrecDay") & String.Empty)
                nextPowers.PrebDay = Trim(drP.Item("PrebDay") & String.Empty)
                nextPowers.PrecDay = Trim(drP.Item("PrecDay") & String.Empty)
                nextPowers.RibDay = Trim(drP.Item("RibDay") & String.Empty)
                nextPowers.RicDay = Trim(drP.Item("RicDay") & String.Empty)
                nextPowers.RrbDay = Trim(drP.Item("RrbDay") & String.Empty)
                nextPowers.RrcDay = Trim(drP.Item("RrcDay") & String.Empty)
                nextPowers.OiDay = Trim(drP.Item("OiDay") & String.Empty)
                nextPowers.OrDay = Trim(drP.Item("OrDay") & String.Empty)
                ' Val reads any leading number and gives 0 for "" or non-numeric text, so a null
                ' column saves as 0.
                nextPowers.Sstime = Val(drP.Item("Sstime") & String.Empty)
                nextPowers.Ssptime = Val(drP.Item("Ssptime") & String.Empty)
                nextPowers.Godwon = Trim(drP.Item("Godwon") & String.Empty)
                nextPowers.RecDay = Trim(drP.Item("RecDay") & String.Empty)
                nextPowers.PayDay = Trim(drP.Item("PayDay") & String.Empty)
                nextPowers.JrnDay = Trim(drP.Item("JrnDay") & String.Empty)
                nextPowers.ConDay = Trim(drP.Item("ConDay") & String.Empty)
                nextPowers.DbnDay = Trim(drP.Item("DbnDay") & String.Empty)
                nextPowers.CrnDay = Trim(drP.Item("CrnDay") & String.Empty)
                nextPowers.SlaDay = Trim(drP.Item("SlaDay") & String.Empty)
                nextPowers.PraDay = Trim(drP.Item("PraDay") & String.Empty)
                nextPowers.IntDay = Trim(drP.Item("IntDay") & String.Empty)
                nextPowers.TdsDay = Trim(drP.Item("TdsDay") & String.Empty)
                nextPowers.SlPrnDays = Trim(drP.Item("SlPrnDays") & String.Empty)

                myPowers.Add(nextPowers)

                ' The record is serialised once so that each member below gets its own copy
                ' through Deserialize. Changing one member's copy then cannot alter nextPowers or
                ' another member.
                Dim serializer = New JavaScriptSerializer()
                Dim jsonPowers As String = serializer.Serialize(nextPowers)
                ' 1. "Check Condition Me As"
                If MeAs = "group" Then
                    ' Members are logins whose typeId is this user's id, excluding the user's own
                    ' login.
                    MyString1 = "select * from Login where id<>" & CStr(myUserId) & " and typeId=" + CStr(myUserId)
                    Dim gAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(MyString1, scon)
                    Dim gDataTable As New DataTable()
                    gAdapter.Fill(gDataTable)
                    For Each gRow As DataRow In gDataTable.Rows
                        ' // 1. Check.....Copy & Paste...
                        MyString1 = "select * from powers where userId=" & gRow("id")
                        Dim gAdapterP As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(MyString1, scon)
                        Dim gDataTableP As New DataTable()
                        gAdapterP.Fill(gDataTableP)
                        For Each gRowP As DataRow In gDataTableP.Rows
                            ' // 2. Copy & Paste...
                            Dim nextPowersLogin As New UserModels.PowersTableClass()
                            nextPowersLogin = serializer.Deserialize(Of UserModels.PowersTableClass)(jsonPowers)
                            ' Identity fields come from the member's row and all other fields from
                            ' the edited user.
                            nextPowersLogin.Userid = gRowP("userid")
                            nextPowersLogin.Username = gRowP("username") & String.Empty
                            nextPowersLogin.Userpass = gRowP("userpass") & String.Empty
                            nextPowersLogin.Mainhot = gRowP("mainhot") & String.Empty
                            ' These slots of pow1, and Godwon below, keep the member's own values
                            ' instead of the edited user's. Pow1 was trimmed above, and Mid
                            ' assignment never lengthens a string, so the copied Pow1 is first
                            ' padded to 147 characters and trimmed again afterwards.
                            nextPowersLogin.Pow1 = nextPowersLogin.Pow1.PadRight(147)
                            ' If the member's pow1 is shorter than a slot, Mid returns fewer
                            ' characters and the Mid statement replaces only that many. The rest
                            ' of the slot keeps the edited user's characters.
                            Mid(nextPowersLogin.Pow1, 133, 2) = Mid(gRowP("pow1") & String.Empty, 133, 2)
                            Mid(nextPowersLogin.Pow1, 137, 1) = Mid(gRowP("pow1") & String.Empty, 137, 1)
                            Mid(nextPowersLogin.Pow1, 138, 4) = Mid(gRowP("pow1") & String.Empty, 138, 4)
                            Mid(nextPowersLogin.Pow1, 145, 1) = Mid(gRowP("pow1") & String.Empty, 145, 1)
                            Mid(nextPowersLogin.Pow1, 146, 2) = Mid(gRowP("pow1") & String.Empty, 146, 2)
                            nextPowersLogin.Pow1 = RTrim(nextPowersLogin.Pow1)
                            nextPowersLogin.Godwon = Trim(gRowP("Godwon") & String.Empty)
                            myPowers.Add(nextPowersLogin)
                        Next
                    Next

                End If
                ' One call writes this user and every copied member. Any exception before this
                ' point is shown by the catch below, and nothing is written.
                UpdateGroupedUserPowers(myPowers)
            Catch ex As Exception
                ' Catches failures in building records, querying members or saving. The list is
                ' discarded and nothing further is attempted.
                MsgBox(ex.ToString())
            End Try
        Catch ex As Exception
            ' Catches failures in reading the powers row or splicing, which happen before any
            ' record is built.
            scon.Close()
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Highlights whichever search box has focus. eventSender is typed Object, so BackColor and
    ''' ForeColor are resolved at run time.
    ''' </summary>
    Private Sub txtS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter, txtWhere.Enter
        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub

    Private Sub txtS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Leave, txtWhere.Leave
        eventSender.BackColor = Color.LavenderBlush
        eventSender.ForeColor = Color.Navy
    End Sub

    ''' <summary>
    ''' Escape leaves the form from either search box. Enter in txtSearch moves to txtWhere, and
    ''' Enter in txtWhere runs the search. Up in txtWhere returns to txtSearch. Every key in
    ''' txtWhere is also passed to ChangeTextForAll with the two choices that Load_DGV recognises.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown, txtWhere.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            userlistform.Enabled = True
            userlistform.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            If (sender.Name = "txtSearch") Then
                txtWhere.Focus()
            Else
                Load_DGV()
                ' The count includes header rows, so any matching record shows the grid. No
                ' matches brings the search panel back, which Load_DGV has just hidden.
                If DGV.Rows.Count > 0 Then
                    ' Load_DGV always hides panelSearch, so this test passes whenever it returns.
                    If panelSearch.Visible = False Then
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
        If (sender.Name = "txtWhere") Then
            Call ChangeTextForAll(Me, e.KeyCode, txtWhere, "Anywhere,In Start")
        End If
    End Sub

    ''' <summary>
    ''' Repaints each row from its change marker: "yes" gives a pale green row and "no" a white one.
    ''' An empty marker leaves the row's style unchanged, so untouched rows keep their alternating
    ''' shade.
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If Trim(DGV("wocond", e.RowIndex).Value & String.Empty) = "yes" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.PaleGreen
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.PaleGreen
        ElseIf Trim(DGV("wocond", e.RowIndex).Value & String.Empty) = "no" Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
            DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Plain property bag with the same members as the PowersTableClass records that power_update
    ''' fills. String fields start as "" and numeric ones as 0, so a new instance has no Nothing
    ''' members.
    ''' </summary>
    Public Class UserPowers
        Private _userid As Double = 0
        Private _username As String = String.Empty
        Private _userpass As String = String.Empty
        Private _mainhot As String = String.Empty
        Private _itemdeleteable As String = String.Empty
        Private _ledgerdeleteable As String = String.Empty
        Private _itemeditable As String = String.Empty
        Private _ledgereditable As String = String.Empty
        Private _misc1 As String = String.Empty
        Private _misc2 As String = String.Empty
        Private _misc3 As String = String.Empty
        Private _misc4 As String = String.Empty
        Private _misc5 As String = String.Empty
        Private _misc6 As String = String.Empty
        Private _misc7 As String = String.Empty
        Private _pow1 As String = String.Empty
        Private _pow2 As String = String.Empty
        Private _pow3 As String = String.Empty
        Private _pow4 As String = String.Empty
        Private _pow5 As String = String.Empty
        Private _pow6 As String = String.Empty
        Private _pow7 As String = String.Empty
        Private _pow8 As String = String.Empty
        Private _pow9 As String = String.Empty
        Private _sbDay As String = String.Empty
        Private _scDay As String = String.Empty
        Private _pbDay As String = String.Empty
        Private _pcDay As String = String.Empty
        Private _siDay As String = String.Empty
        Private _srDay As String = String.Empty
        Private _soDay As String = String.Empty
        Private _poDay As String = String.Empty
        Private _sjDay As String = String.Empty
        Private _srbDay As String = String.Empty
        Private _srcDay As String = String.Empty
        Private _prbDay As String = String.Empty
        Private _prcDay As String = String.Empty
        Private _srebDay As String = String.Empty
        Private _srecDay As String = String.Empty
        Private _prebDay As String = String.Empty
        Private _precDay As String = String.Empty
        Private _ribDay As String = String.Empty
        Private _ricDay As String = String.Empty
        Private _rrbDay As String = String.Empty
        Private _rrcDay As String = String.Empty
        Private _oiDay As String = String.Empty
        Private _orDay As String = String.Empty
        ''' <summary>
        ''' These two and _userid are the only Double fields, which matches the Val conversions used
        ''' for them in power_update.
        ''' </summary>
        Private _sstime As Double = 0
        Private _ssptime As Double = 0
        Private _godwon As String = String.Empty
        Private _recDay As String = String.Empty
        Private _payDay As String = String.Empty
        Private _jrnDay As String = String.Empty
        Private _conDay As String = String.Empty
        Private _dbnDay As String = String.Empty
        Private _crnDay As String = String.Empty
        Private _slaDay As String = String.Empty
        Private _praDay As String = String.Empty
        Private _intDay As String = String.Empty
        Private _tdsDay As String = String.Empty
        Private _slPrnDays As String = String.Empty

        ''' <summary>
        ''' Each property below only reads or writes its backing field, with no validation or change
        ''' notification.
        ''' </summary>
        Public Property Userid As Double
            Get
                Return Me._userid
            End Get
            Set(value As Double)
                Me._userid = value
            End Set
        End Property
        Public Property Username As String
            Get
                Return Me._username
            End Get
            Set(value As String)
                Me._username = value
            End Set
        End Property
        Public Property Userpass As String
            Get
                Return Me._userpass
            End Get
            Set(value As String)
                Me._userpass = value
            End Set
        End Property
        Public Property Mainhot As String
            Get
                Return Me._mainhot
            End Get
            Set(value As String)
                Me._mainhot = value
            End Set
        End Property
        Public Property Itemdeleteable As String
            Get
                Return Me._itemdeleteable
            End Get
            Set(value As String)
                Me._itemdeleteable = value
            End Set
        End Property
        Public Property Ledgerdeleteable As String
            Get
                Return Me._ledgerdeleteable
            End Get
            Set(value As String)
                Me._ledgerdeleteable = value
            End Set
        End Property
        Public Property Itemeditable As String
            Get
                Return Me._itemeditable
            End Get
            Set(value As String)
                Me._itemeditable = value
            End Set
        End Property
        Public Property Ledgereditable As String
            Get
                Return Me._ledgereditable
            End Get
            Set(value As String)
                Me._ledgereditable = value
            End Set
        End Property
        Public Property Misc1 As String
            Get
                Return Me._misc1
            End Get
            Set(value As String)
                Me._misc1 = value
            End Set
        End Property
        Public Property Misc2 As String
            Get
                Return Me._misc2
            End Get
            Set(value As String)
                Me._misc2 = value
            End Set
        End Property
        Public Property Misc3 As String
            Get
                Return Me._misc3
            End Get
            Set(value As String)
                Me._misc3 = value
            End Set
        End Property
        Public Property Misc4 As String
            Get
                Return Me._misc4
            End Get
            Set(value As String)
                Me._misc4 = value
            End Set
        End Property
        Public Property Misc5 As String
            Get
                Return Me._misc5
            End Get
            Set(value As String)
                Me._misc5 = value
            End Set
        End Property
        Public Property Misc6 As String
            Get
                Return Me._misc6
            End Get
            Set(value As String)
                Me._misc6 = value
            End Set
        End Property
        Public Property Misc7 As String
            Get
                Return Me._misc7
            End Get
            Set(value As String)
                Me._misc7 = value
            End Set
        End Property
        Public Property Pow1 As String
            Get
                Return Me._pow1
            End Get
            Set(value As String)
                Me._pow1 = value
            End Set
        End Property
        Public Property Pow2 As String
            Get
                Return Me._pow2
            End Get
            Set(value As String)
                Me._pow2 = value
            End Set
        End Property
        Public Property Pow3 As String
            Get
                Return Me._pow3
            End Get
            Set(value As String)
                Me._pow3 = value
            End Set
        End Property
        Public Property Pow4 As String
            Get
                Return Me._pow4
            End Get
            Set(value As String)
                Me._pow4 = value
            End Set
        End Property
        Public Property Pow5 As String
            Get
                Return Me._pow5
            End Get
            Set(value As String)
                Me._pow5 = value
            End Set
        End Property
        Public Property Pow6 As String
            Get
                Return Me._pow6
            End Get
            Set(value As String)
                Me._pow6 = value
            End Set
        End Property
        Public Property Pow7 As String
            Get
                Return Me._pow7
            End Get
            Set(value As String)
                Me._pow7 = value
            End Set
        End Property
        Public Property Pow8 As String
            Get
                Return Me._pow8
            End Get
            Set(value As String)
                Me._pow8 = value
            End Set
        End Property
        Public Property Pow9 As String
            Get
                Return Me._pow9
            End Get
            Set(value As String)
                Me._pow9 = value
            End Set
        End Property
        Public Property SbDay As String
            Get
                Return Me._sbDay
            End Get
            Set(value As String)
                Me._sbDay = value
            End Set
        End Property
        Public Property ScDay As String
            Get
                Return Me._scDay
            End Get
            Set(value As String)
                Me._scDay = value
            End Set
        End Property
        Public Property PbDay As String
            Get
                Return Me._pbDay
            End Get
            Set(value As String)
                Me._pbDay = value
            End Set
        End Property
        Public Property PcDay As String
            Get
                Return Me._pcDay
            End Get
            Set(value As String)
                Me._pcDay = value
            End Set
        End Property
        Public Property SiDay As String
            Get
                Return Me._siDay
            End Get
            Set(value As String)
                Me._siDay = value
            End Set
        End Property
        Public Property SrDay As String
            Get
                Return Me._srDay
            End Get
            Set(value As String)
                Me._srDay = value
            End Set
        End Property
        Public Property SoDay As String
            Get
                Return Me._soDay
            End Get
            Set(value As String)
                Me._soDay = value
            End Set
        End Property
        Public Property PoDay As String
            Get
                Return Me._poDay
            End Get
            Set(value As String)
                Me._poDay = value
            End Set
        End Property
        Public Property SjDay As String
            Get
                Return Me._sjDay
            End Get
            Set(value As String)
                Me._sjDay = value
            End Set
        End Property
        Public Property SrbDay As String
            Get
                Return Me._srbDay
            End Get
            Set(value As String)
                Me._srbDay = value
            End Set
        End Property
        Public Property SrcDay As String
            Get
                Return Me._srcDay
            End Get
            Set(value As String)
                Me._srcDay = value
            End Set
        End Property
        Public Property PrbDay As String
            Get
                Return Me._prbDay
            End Get
            Set(value As String)
                Me._prbDay = value
            End Set
        End Property
        Public Property PrcDay As String
            Get
                Return Me._prcDay
            End Get
            Set(value As String)
                Me._prcDay = value
            End Set
        End Property
        Public Property SrebDay As String
            Get
                Return Me._srebDay
            End Get
            Set(value As String)
                Me._srebDay = value
            End Set
        End Property
        Public Property SrecDay As String
            Get
                Return Me._srecDay
            End Get
            Set(value As String)
                Me._srecDay = value
            End Set
        End Property
        Public Property PrebDay As String
            Get
                Return Me._prebDay
            End Get
            Set(value As String)
                Me._prebDay = value
            End Set
        End Property
        Public Property PrecDay As String
            Get
                Return Me._precDay
            End Get
            Set(value As String)
                Me._precDay = value
            End Set
        End Property
        Public Property RibDay As String
            Get
                Return Me._ribDay
            End Get
            Set(value As String)
                Me._ribDay = value
            End Set
        End Property
        Public Property RicDay As String
            Get
                Return Me._ricDay
            End Get
            Set(value As String)
                Me._ricDay = value
            End Set
        End Property
        Public Property RrbDay As String
            Get
                Return Me._rrbDay
            End Get
            Set(value As String)
                Me._rrbDay = value
            End Set
        End Property
        Public Property RrcDay As String
            Get
                Return Me._rrcDay
            End Get
            Set(value As String)
                Me._rrcDay = value
            End Set
        End Property
        Public Property OiDay As String
            Get
                Return Me._oiDay
            End Get
            Set(value As String)
                Me._oiDay = value
            End Set
        End Property
        Public Property OrDay As String
            Get
                Return Me._orDay
            End Get
            Set(value As String)
                Me._orDay = value
            End Set
        End Property
        Public Property Sstime As Double
            Get
                Return Me._sstime
            End Get
            Set(value As Double)
                Me._sstime = value
            End Set
        End Property
        Public Property Ssptime As Double
            Get
                Return Me._ssptime
            End Get
            Set(value As Double)
                Me._ssptime = value
            End Set
        End Property
        ''' <summary>
        ''' Kept per member rather than copied from the edited user when powers are spread to a
        ''' group.
        ''' </summary>
        Public Property Godwon As String
            Get
                Return Me._godwon
            End Get
            Set(value As String)
                Me._godwon = value
            End Set
        End Property
        Public Property RecDay As String
            Get
                Return Me._recDay
            End Get
            Set(value As String)
                Me._recDay = value
            End Set
        End Property
        Public Property PayDay As String
            Get
                Return Me._payDay
            End Get
            Set(value As String)
                Me._payDay = value
            End Set
        End Property
        Public Property JrnDay As String
            Get
                Return Me._jrnDay
            End Get
            Set(value As String)
                Me._jrnDay = value
            End Set
        End Property
        Public Property ConDay As String
            Get
                Return Me._conDay
            End Get
            Set(value As String)
                Me._conDay = value
            End Set
        End Property
        Public Property DbnDay As String
            Get
                Return Me._dbnDay
            End Get
            Set(value As String)
                Me._dbnDay = value
            End Set
        End Property
        Public Property CrnDay As String
            Get
                Return Me._crnDay
            End Get
            Set(value As String)
                Me._crnDay = value
            End Set
        End Property
        Public Property SlaDay As String
            Get
                Return Me._slaDay
            End Get
            Set(value As String)
                Me._slaDay = value
            End Set
        End Property
        Public Property PraDay As String
            Get
                Return Me._praDay
            End Get
            Set(value As String)
                Me._praDay = value
            End Set
        End Property
        Public Property IntDay As String
            Get
                Return Me._intDay
            End Get
            Set(value As String)
                Me._intDay = value
            End Set
        End Property
        Public Property TdsDay As String
            Get
                Return Me._tdsDay
            End Get
            Set(value As String)
                Me._tdsDay = value
            End Set
        End Property
        Public Property SlPrnDays As String
            Get
                Return Me._slPrnDays
            End Get
            Set(value As String)
                Me._slPrnDays = value
            End Set
        End Property

    End Class

    Private Async Function UpdatePowers(Powers As UserPowers) As Task(Of Boolean)
        Return False
    End Function

    Public Function UpdatePower(Powers As UserPowers) As Boolean
        Return False
    End Function

End Class
