Imports System.Data.OleDb
Public Class DoctorListForm
    ''' <summary>
    ''' Holds the Name of the form that opened this list; the Enter and Escape handlers compare it
    ''' with transactionform, OpticalDetailForm and DoctorReportForm to decide which form gets the
    ''' chosen doctor and regains focus.
    ''' </summary>
    Public meCallFrom As String
    Public meFocusTo
    ''' <summary>
    ''' Mode switch: "selectgroup" adds a checkbox column for multi-select and routes Enter to
    ''' selectGroupAll, while "selectgroup" and "maingroup" both turn off the F2 and F3 create and
    ''' modify keys.
    ''' </summary>
    Public loadFor As String
    ''' <summary>
    ''' GroupCodeList is only ever appended to here, so each selectGroupAll call adds to whatever
    ''' text it already holds.
    ''' </summary>
    Public GroupCodeList As String, GroupNameList As String
    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Loads every row of the dname table, sorted by name, into the grid, or opens the create form
    ''' at once when the table is empty.
    ''' </summary>
    Public Sub load_DoctorList()
        Dim cnn As New OleDbConnection
        cnn.ConnectionString = connectionString

        cnn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = "select * from dname order by dname"
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cnn.Close()

        ' With no doctors on file, this form is disabled and a new shadow form is pushed so the
        ' user must create a record first.
        If dt.Rows.Count = 0 Then
            Me.Enabled = False
            ' IndexShadow works as a stack pointer into newShadowForm: it goes up by one whenever
            ' a dialog is shown over a shadow, and every close path lowers it again.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            DoctorCreateForm.meLoadAs = "new"
            DoctorCreateForm.meLoadFrom = Me
            newShadowForm(IndexShadow).ShadoAlign(DoctorCreateForm)
            DoctorCreateForm.txtCode.Focus()
        Else
            DGV.DataSource = dt
            ' Every column from the query is hidden first, so only the columns made visible below
            ' appear; the hidden ones (id, city, address, phones, images) are still read by the
            ' other handlers.
            For i = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            If loadFor = "selectgroup" Then
                ' The unbound "check" column exists only in selectgroup mode, and all checkbox
                ' handling below depends on it being there.
                Dim NewCol1 As New DataGridViewCheckBoxColumn
                NewCol1.Name = "check"
                DGV.Columns.Add(NewCol1)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0

                DGV.Columns("code").Visible = True
                ' The code column is 30 pixels narrower here so that, together with the 30-pixel
                ' check column, the columns still line up under the lblCodeHed header label.
                DGV.Columns("code").Width = lblCodeHed.Width - 30
                DGV.Columns("code").DisplayIndex = 1
                DGV.Columns("dname").Visible = True
                DGV.Columns("dname").Width = lblNameHead.Width
                DGV.Columns("dname").DisplayIndex = 2
            Else
                DGV.Columns("code").Visible = True
                DGV.Columns("code").Width = lblCodeHed.Width
                DGV.Columns("code").DisplayIndex = 0
                DGV.Columns("dname").Visible = True
                DGV.Columns("dname").Width = lblNameHead.Width
                DGV.Columns("dname").DisplayIndex = 2
            End If

        End If
        DGV.Refresh()

        ' Selecting the first row's name cell raises SelectionChanged, which fills the detail
        ' labels and photo for that row.
        If DGV.RowCount > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("dname")
            Label4.Text = "] " & DGV.Rows.Count
        End If

    End Sub
    ''' <summary>
    ''' Runs the fixed layout and grid styling, clears any leftover search text, and blends the grid
    ''' background into the form.
    ''' </summary>
    Private Sub DoctorListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call align()
        lblSearch.Text = ""
        DGV.BackgroundColor = BackColor
    End Sub
    Private Sub align()
        Me.Width = 605
        Me.Height = 570
        ' Centres the fixed 605 x 570 window in the main area; for example, a mainwidth of 1205
        ' gives Left = (1205 - 605) / 2 = 300.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        lblSearch.Text = ""

        Me.DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are shaded 10 units darker per channel than the form, so a 240,240,240
        ' background gives 230,230,230 stripes.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
    End Sub

    ''' <summary>
    ''' Keyboard dispatcher for the grid: Enter picks, Escape cancels, numeric-keypad keys and Space
    ''' handle checkboxes in selectgroup mode, F2 and F3 create and modify, End and Home jump, and
    ''' Delete removes a record.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = EventArgs.KeyCode
        ' Up, Down, Page Up and Page Down return at once, so the grid's own row navigation handles
        ' them.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 33 Or KeyCode = 34 Then Exit Sub
        ' From here on, any statement that raises an error is skipped and execution continues with
        ' the next line.
        On Error Resume Next
        If KeyCode = 13 Then
            If DGV.Rows.Count = 0 Then MsgBox("Please select any record then press enter", MsgBoxStyle.Critical) : Exit Sub

            ' In selectgroup mode Enter accepts all ticked rows at once; otherwise it returns only
            ' the current row.
            If loadFor = "selectgroup" Then
                selectGroupAll()
            Else
                ' The current row's id, name and city are copied into the calling form, which is
                ' then re-enabled. This list and the top shadow form are closed, and IndexShadow
                ' is lowered to match.
                If meCallFrom = transactionform.Name Then
                    newTranForm(TFindex).myDoctCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtGeneral4.Text = DGV.Item("dname", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtGeneral6.Text = Trim(DGV.Item("city", DGV.CurrentRow.Index).Value)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtGeneral5.Focus()
                    Me.Close()
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                ElseIf meCallFrom = OpticalDetailForm.Name Then
                    OpticalDetailForm.myDoctCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                    OpticalDetailForm.txtDoctName.Text = DGV.Item("dname", DGV.CurrentRow.Index).Value
                    OpticalDetailForm.txtAddDoct.Text = Trim(DGV.Item("city", DGV.CurrentRow.Index).Value)
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.txtRefNo.Focus()
                    Me.Close()
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                End If
            End If


        ElseIf KeyCode = 27 Then
            ' Escape goes back to the caller without choosing a doctor; for DoctorReportForm it
            ' also sets txtOther to "ALL".
            If meCallFrom = transactionform.Name Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtGeneral4.Focus()
                Me.Close()
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
            ElseIf meCallFrom = OpticalDetailForm.Name Then
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.txtDoctName.Focus()
                Me.Close()
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
            ElseIf meCallFrom = DoctorReportForm.Name Then
                DoctorReportForm.Enabled = True
                DoctorReportForm.txtOther.Text = "ALL"
                DoctorReportForm.txtOther.Focus()
                Me.Close()
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
            End If
        ElseIf loadFor = "selectgroup" Then
            ' Numpad plus ticks the current row and numpad minus clears it, and both move down one
            ' row; Space toggles the tick, and the last row stays current.
            If KeyCode = 107 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 109 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 32 Then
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

            ' Numpad multiply ticks every row and numpad divide clears every row.
            If KeyCode = 106 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf KeyCode = 111 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If

        ' This chain is separate from the one above, so F2, F3, End, Home and Delete are checked
        ' even after the earlier branches have run. F2 opens DoctorCreateForm empty in "new" mode,
        ' while F3 passes the current row's id and calls Load_Detail to fill it for "modify".
        If KeyCode = 113 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            DoctorCreateForm.meLoadAs = "new"
            DoctorCreateForm.meLoadFrom = Me
            newShadowForm(IndexShadow).ShadoAlign(DoctorCreateForm)
            DoctorCreateForm.txtReg.Focus()
        ElseIf KeyCode = 114 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            DoctorCreateForm.meLoadAs = "modify"
            DoctorCreateForm.meLoadFrom = Me
            DoctorCreateForm.myId = DGV.Item("id", DGV.CurrentRow.Index).Value
            newShadowForm(IndexShadow).ShadoAlign(DoctorCreateForm)
            DoctorCreateForm.Load_Detail()
            DoctorCreateForm.txtReg.Focus()
        ElseIf KeyCode = 35 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("dname")
            DGV.Focus()
        ElseIf KeyCode = 36 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("dname")
            DGV.Focus()
        ElseIf KeyCode = 46 Then
            Call Delete_Id()
        End If
        ' Handled stays False, so the grid still does its own processing of every key that gets
        ' this far.
        EventArgs.Handled = False

    End Sub

    ''' <summary>
    ''' In selectgroup mode a click anywhere on a row toggles its tick.
    ''' </summary>
    Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
        If loadFor = "selectgroup" Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Type-ahead search: typed characters build an upper-case prefix in lblSearch, and rows whose
    ''' dname starts with that prefix are marked.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyPressed As Integer
        KeyPressed = Asc(e.KeyChar)
        ' Characters already used by KeyDown (Space in selectgroup mode, * - + /, Enter and
        ' Escape) are left out so they never go into the search text.
        If (loadFor = "selectgroup" And KeyPressed = 32) _
            Or KeyPressed = 42 Or KeyPressed = 45 Or KeyPressed = 43 Or KeyPressed = 47 Then Exit Sub
        If KeyPressed = 13 Then Exit Sub
        If KeyPressed = 27 Then Exit Sub
        Dim Wase, Found As Integer
        ' Backspace removes the last character of the search text.
        If KeyPressed = 8 Then
            Wase = Len(lblSearch.Text)
            If Wase > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, Wase - 1)
            End If

        ElseIf KeyPressed = 27 Or KeyPressed = 13 Or KeyPressed = 18 Then
            'nothing
        Else
            lblSearch.Text = UCase(lblSearch.Text & Chr(KeyPressed))
        End If
        Dim TR, Y As Integer
        TR = DGV.Rows.Count - 1
        ' First pass: every row whose name does not start with the prefix is painted blue, which
        ' undoes the red marks left by an earlier search.
        For Y = 0 To TR
            X = Len(Trim(lblSearch.Text))
            If Microsoft.VisualBasic.Left(DGV.Item("dname", Y).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                'nothing
            Else
                DGV.Rows(Y).DefaultCellStyle.ForeColor = Color.Blue
            End If
        Next
        If KeyPressed = 27 Or KeyPressed = 13 Or KeyPressed = 18 Then
            'nothing
        Else
            Dim R1, Y1 As Integer
            X = Len(Trim(lblSearch.Text))
            R1 = DGV.Rows.Count - 1
            ' Second pass: the first matching row becomes current, and every matching row is
            ' painted red. With an empty prefix every name matches, so the first row is selected
            ' and none turn red.
            For Y1 = 0 To R1
                If Microsoft.VisualBasic.Left(DGV.Item("dname", Y1).Value, X) = Trim(lblSearch.Text) And Found = 0 Then
                    DGV.Rows(Y1).Selected = True
                    DGV.CurrentCell = DGV.Rows(Y1).Cells("dname")
                    ' Keeps about seven rows visible above the match: a match at row 20 scrolls so
                    ' that row 13 is at the top, and matches in rows 0 to 7 leave the grid
                    ' scrolled to the top.
                    DGV.FirstDisplayedScrollingRowIndex = IIf(Y1 > 7, Y1 - 7, 0)
                    If X > 0 Then
                        DGV.Rows(Y1).DefaultCellStyle.ForeColor = Color.Red
                    End If
                    Found = 1
                End If
                If Microsoft.VisualBasic.Left(DGV.Item("dname", Y1).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                    DGV.Rows(Y1).DefaultCellStyle.ForeColor = Color.Red
                End If
            Next
            ' If no name starts with the prefix, the user is warned and the last typed character
            ' is dropped, so the search text goes back to the last prefix that matched.
            If Found <> 1 And X > 0 Then
                MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                Wase = Len(lblSearch.Text)
                If Wase > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, Wase - 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail panel from the current row's hidden columns, joining address parts with
    ''' spaces and trimming them.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Dim mrow As Integer
        mrow = DGV.CurrentRow.Index
        lblName.Text = DGV.Item("dname", mrow).Value
        lblAddress.Text = Trim(DGV.Item("add1", mrow).Value & " " & DGV.Item("add2", mrow).Value)
        lblCity.Text = Trim(DGV.Item("city", mrow).Value & " " & DGV.Item("pincode", mrow).Value & " ")
        lblMobile.Text = DGV.Item("mobile", mrow).Value & " "
        lblPhClin.Text = DGV.Item("phclin", mrow).Value & " "
        lblPhRes.Text = DGV.Item("phres", mrow).Value & " "
        ' The images column holds a file path that is loaded with Bitmap.FromFile; a null or
        ' Nothing value shows the built-in no-photo picture.
        If IsDBNull(DGV.Item("images", mrow).Value) = False Then
            If DGV.Item("images", mrow).Value = Nothing Then
                Image1.Image = My.Resources.nophotoicon
            Else
                Image1.Image = System.Drawing.Bitmap.FromFile(DGV.Item("images", mrow).Value)

            End If
        Else
            Image1.Image = My.Resources.nophotoicon

        End If
    End Sub

    ''' <summary>
    ''' Shows the current photo in PhotoViewerForm as a modal dialog; this form stays disabled and
    ''' DGV is passed as the control to focus afterwards.
    ''' </summary>
    Private Sub Image1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Image1.Click
        Me.Enabled = False
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Deletes the current doctor only if no transaction refers to it, and asks for confirmation
    ''' first.
    ''' </summary>
    Private Sub Delete_Id()
        ' CheckOldRecord is called with table "mdis", column "dcode" and the doctor's id; when it
        ' returns True, a StopForm message over WaitShadow explains why the delete is refused.
        If CheckOldRecord("mdis", "dcode", DGV.Item("id", DGV.CurrentRow.Index).Value.ToString, 2) = True Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblMsg1.Text = "You Can't Delete this Ledger"
            StopForm.lblMsg2.Text = "Some transaction found!"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        reply = MsgBox("Confirm Delete?", MsgBoxStyle.YesNo)
        If reply = vbYes Then
            Dim cnn As New OleDbConnection
            cnn.ConnectionString = connectionString
            cnn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cnn
            ' The id is passed as an OLE DB positional parameter, so the value is bound to the ?
            ' placeholder rather than joined into the SQL text.
            cmd.CommandText = "delete from dname where id=?"
            cmd.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
            cnn.Close()
            ' Only the grid row is removed after the database delete, so the list is not reloaded.
            DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
        End If
    End Sub
    ''' <summary>
    ''' Gathers the ticked doctors into a table of lname, city, id and Sname columns and passes it
    ''' to DoctorReportForm, along with a comma-terminated id list in GroupCodeList.
    ''' </summary>
    Private Sub selectGroupAll()

        Dim dtDoctPat As New DataTable
        dtDoctPat.Columns.Add("lname")
        dtDoctPat.Columns.Add("city")
        dtDoctPat.Columns.Add("id")
        dtDoctPat.Columns.Add("Sname")

        ' A placeholder "SUSPENCE A/C" row is added first, so the table still has one row when
        ' nothing is ticked.
        dtDoctPat.Rows.Add()
        With dtDoctPat.Rows(dtDoctPat.Rows.Count - 1)
            .Item("lname") = "SUSPENCE A/C"
            .Item("city") = ""
            .Item("id") = ""
            .Item("sname") = ""
        End With

        Dim TR2 As Integer
        TR2 = DGV.Rows.Count - 1
        For Y = 0 To TR2
            If (DGV.Item("check", Y).Value = True) Then
                ' Each ticked id is followed by a comma; ticking ids 4 and 9 on an empty list
                ' gives "4,9,".
                GroupCodeList = GroupCodeList & DGV.Item("id", Y).Value & ","
                dtDoctPat.Rows.Add()
                With dtDoctPat.Rows(dtDoctPat.Rows.Count - 1)
                    .Item("lname") = DGV.Item("dname", Y).Value
                    .Item("city") = DGV.Item("city", Y).Value
                    .Item("id") = DGV.Item("id", Y).Value
                    .Item("sname") = DGV.Item("dname", Y).Value
                End With
            End If
        Next

        ' If at least one doctor was ticked, the placeholder in row 0 is dropped, leaving only
        ' real selections.
        If dtDoctPat.Rows.Count > 1 Then
            dtDoctPat.Rows.RemoveAt(0)
        End If
        ' Only DoctorReportForm is handled here; for any other caller the table is built and then
        ' not used, and this form stays open.
        If meCallFrom = DoctorReportForm.Name Then
            DoctorReportForm.dtDoctPat = dtDoctPat

            ' Group-wise and product-wise reports next ask for item groups. If ItemGroupListForm
            ' has no rows, it and ShadowForm2 are closed and focus goes back to the report's start
            ' date.
            If DoctorReportForm.myReportType = "groupwise" Or DoctorReportForm.myReportType = "productwise" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = DoctorReportForm.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    ShadowForm2.Close()
                    DoctorReportForm.Enabled = True
                    DoctorReportForm.txtDateFrom.Focus()
                End If
            Else
                ' Any other report type runs straight away with the selected doctors.
                DoctorReportForm.Do_Report()
            End If
            ' The doctor list and its shadow are closed in every DoctorReportForm case, and
            ' IndexShadow is lowered to match.
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1

        End If

    End Sub
End Class
