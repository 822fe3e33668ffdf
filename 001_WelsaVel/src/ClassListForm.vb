Imports System.Data.OleDb
''' <summary>
''' Lists the classes (courses) of the classes table. meLoadAs says what the list is for:
''' "edit" (from the Master menu) opens ClassAddForm with F2 (new) or F3/Enter (edit);
''' "multiselect" lets the user tick classes with Space and hands their ids, comma-separated,
''' to the opener named in meLoadFrom on Enter (a name ending in "Main" takes them as the class
''' list, the plain name as the course list); "FacultyPayrolForm" picks one class for the salary
''' line being entered.
''' </summary>
Partial Friend Class ClassListForm
    Public meLoadAs As String
    Public meLoadFrom As String
    Dim myDt As DataTable

    Private Sub ClassListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 645
        Me.Height = 460
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        If meLoadAs = "multiselect" Then
            Label2.Text = "Space-Select, Enter-Ok, Esc-Cancel"
        ElseIf meLoadAs <> "edit" Then
            Label2.Text = "Enter-Select, Esc-Cancel"
        End If
        FillDGV()
    End Sub

    ''' <summary>
    ''' Reads every class into myDt (with an unticked check column in front) and shows it sorted by
    ''' name. ClassAddForm calls this again after a save.
    ''' </summary>
    Public Sub FillDGV()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim da As New OleDbDataAdapter("select id,classname,fees,misc1,groupyn from classes order by classname", cn)
        myDt = New DataTable
        myDt.Columns.Add("check", GetType(Boolean))
        myDt.Columns("check").DefaultValue = False
        da.Fill(myDt)
        cn.Close()

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        lblSearch.Text = ""
        ShowRows("")
        For Each col As DataGridViewColumn In DGV.Columns
            col.Visible = False
        Next
        DGV.Columns("check").Visible = (meLoadAs = "multiselect")
        DGV.Columns("check").Width = 40
        DGV.Columns("check").HeaderText = ""
        DGV.Columns("classname").Visible = True
        DGV.Columns("classname").HeaderText = "CLASS"
        DGV.Columns("classname").Width = DGV.Width - 200
        DGV.Columns("fees").Visible = True
        DGV.Columns("fees").HeaderText = "FEES"
        DGV.Columns("fees").Width = 140
        DGV.Columns("fees").DefaultCellStyle.Format = "0.00"
        DGV.Columns("fees").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>Shows the classes whose name holds the search text (all when it is empty).</summary>
    Private Sub ShowRows(ByVal find As String)
        Dim myFilter As String = String.Empty
        If find.Length > 0 Then
            myFilter = "classname like '%" & Replace(Replace(find, "*", "[*]"), "'", "''") & "%'"
        End If
        DGV.DataSource = New DataView(myDt, myFilter, "classname", DataViewRowState.CurrentRows)
        Label6.Text = "> " & DGV.Rows.Count
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If DGV.CurrentRow Is Nothing Then Exit Sub
            If meLoadAs = "multiselect" Then
                ReturnSelection()
            ElseIf meLoadAs = "FacultyPayrolForm" Then
                ReturnToFacultyPayrol()
            ElseIf meLoadAs = "newadmissionform" Then
                ReturnToAdmission()
            ElseIf meLoadAs = "edit" Then
                OpenClassAddForm("edit")
            End If
        ElseIf e.KeyCode = Keys.Space And meLoadAs = "multiselect" Then
            e.Handled = True
            e.SuppressKeyPress = True
            If DGV.CurrentRow Is Nothing Then Exit Sub
            Dim drv As DataRowView = CType(DGV.CurrentRow.DataBoundItem, DataRowView)
            drv("check") = Not CBool(drv("check"))
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("classname")
            End If
        ElseIf e.KeyCode = Keys.F2 And meLoadAs = "edit" Then
            e.Handled = True
            OpenClassAddForm("new")
        ElseIf e.KeyCode = Keys.F3 And meLoadAs = "edit" Then
            e.Handled = True
            If DGV.CurrentRow IsNot Nothing Then OpenClassAddForm("edit")
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            CloseMe()
            If meLoadAs = "edit" Then
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            Else
                ReturnFocus()
            End If
        ElseIf e.KeyCode = Keys.Back Then
            e.Handled = True
            If lblSearch.Text.Length > 0 Then
                lblSearch.Text = Strings.Left(lblSearch.Text, lblSearch.Text.Length - 1)
                ShowRows(lblSearch.Text)
            End If
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Letters, digits and the usual name marks narrow the list; Enter, Esc, Space and
        ' Backspace are handled in KeyDown.
        If Char.IsLetterOrDigit(e.KeyChar) OrElse "-./&()".IndexOf(e.KeyChar) >= 0 Then
            lblSearch.Text = UCase(lblSearch.Text & e.KeyChar)
            ShowRows(lblSearch.Text)
            If DGV.Rows.Count = 0 Then
                lblSearch.Text = Strings.Left(lblSearch.Text, lblSearch.Text.Length - 1)
                ShowRows(lblSearch.Text)
            End If
        End If
        e.Handled = True
    End Sub

    ''' <summary>Opens ClassAddForm for a new class, or for the class of the current row.</summary>
    Private Sub OpenClassAddForm(ByVal task As String)
        Me.Enabled = False
        AclsIdx = AclsIdx + 1
        newClassAddFrom(AclsIdx) = New ClassAddForm
        newClassAddFrom(AclsIdx).meLoadAs = task
        newClassAddFrom(AclsIdx).meLoadFrom = Me.Name
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newClassAddFrom(AclsIdx))
        If task = "edit" Then
            ' The add form clears itself when it loads, so its fields are filled after it is shown.
            Dim drv As DataRowView = CType(DGV.CurrentRow.DataBoundItem, DataRowView)
            With newClassAddFrom(AclsIdx)
                .myClassId = Val(drv("id") & "")
                .txtClassName.Text = drv("classname") & ""
                .txtYear.Text = drv("misc1") & ""
                .Check1.Checked = (drv("groupyn") & "" = "True")
                .Load_ClassDetail()
            End With
        End If
        newClassAddFrom(AclsIdx).txtClassName.Focus()
    End Sub

    ''' <summary>The ids of the ticked classes, or of the current row when none is ticked.</summary>
    Private Function SelectedIds() As String
        Dim ids As String = String.Empty
        For Each dr As DataRow In myDt.Select("[check]=true", "classname")
            ids &= Val(dr("id") & "") & ","
        Next
        If ids.Length > 0 Then
            Return Mid(ids, 1, Len(ids) - 1)
        End If
        Return CStr(Val(CType(DGV.CurrentRow.DataBoundItem, DataRowView)("id") & ""))
    End Function

    Private Sub ReturnSelection()
        Dim ids As String = SelectedIds()
        CloseMe()
        Select Case meLoadFrom
            Case "StudentListForm"
                newStudentListForm(stdlIndex).Enabled = True
                newStudentListForm(stdlIndex).myCourseCodeList = ids
                newStudentListForm(stdlIndex).Load_Students()
                newStudentListForm(stdlIndex).DGV.Focus()
            Case "StudentListFormMain"
                newStudentListForm(stdlIndex).Enabled = True
                newStudentListForm(stdlIndex).myClassCodeList = ids
                newStudentListForm(stdlIndex).Load_Students()
                newStudentListForm(stdlIndex).DGV.Focus()
            Case "SchoolOutStandingForm"
                SchoolOutStandingForm.Enabled = True
                SchoolOutStandingForm.myCourseCodeList = ids
                SchoolOutStandingForm.txtSection.Focus()
            Case "SchoolOutStandingEmiForm"
                SchoolOutStandingEmiForm.Enabled = True
                SchoolOutStandingEmiForm.myCourseCodeList = ids
                SchoolOutStandingEmiForm.txtRemarkReq.Focus()
            Case "SchoolOutStandingEmiFormMain"
                SchoolOutStandingEmiForm.Enabled = True
                SchoolOutStandingEmiForm.myClassesCodeList = ids
                SchoolOutStandingEmiForm.txtCourse.Focus()
            Case "FacultySalaryReportForm"
                FacultySalaryReportForm.Courses_Selected(ids)
        End Select
    End Sub

    Private Sub ReturnToFacultyPayrol()
        Dim drv As DataRowView = CType(DGV.CurrentRow.DataBoundItem, DataRowView)
        CloseMe()
        With newFacultySalaryEntryForm(fsIndex)
            .Enabled = True
            .myClassId = Val(drv("id") & "")
            .txtCourse.Text = drv("classname") & ""
            .txtSection.Focus()
        End With
    End Sub

    ''' <summary>The admission's course line takes the class as its course, with its fees.</summary>
    Private Sub ReturnToAdmission()
        Dim drv As DataRowView = CType(DGV.CurrentRow.DataBoundItem, DataRowView)
        CloseMe()
        With newStudAdmForm(stdIndex)
            .Enabled = True
            .myCourseId = Val(drv("id") & "")
            .txtCourseName.Text = drv("classname") & ""
            .txtFees.Text = Format(Val(drv("fees") & ""), "0.00")
            .txtSection.Focus()
        End With
    End Sub

    ''' <summary>Gives the focus back to the opener after Esc, leaving its lists as they were.</summary>
    Private Sub ReturnFocus()
        Select Case meLoadFrom
            Case "StudentListForm", "StudentListFormMain"
                newStudentListForm(stdlIndex).Enabled = True
                newStudentListForm(stdlIndex).DGV.Focus()
            Case "SchoolOutStandingForm"
                SchoolOutStandingForm.Enabled = True
                SchoolOutStandingForm.txtCourse.Focus()
            Case "SchoolOutStandingEmiForm"
                SchoolOutStandingEmiForm.Enabled = True
                SchoolOutStandingEmiForm.txtCourse.Focus()
            Case "SchoolOutStandingEmiFormMain"
                SchoolOutStandingEmiForm.Enabled = True
                SchoolOutStandingEmiForm.txtClasses.Focus()
            Case "FacultyPayrolForm"
                newFacultySalaryEntryForm(fsIndex).Enabled = True
                newFacultySalaryEntryForm(fsIndex).txtCourse.Focus()
            Case "FacultySalaryReportForm"
                FacultySalaryReportForm.Enabled = True
                FacultySalaryReportForm.txtCourse.Focus()
            Case "newadmissionform"
                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).txtCourseName.Focus()
        End Select
    End Sub

    ''' <summary>Closes this list and its shadow and frees their slots.</summary>
    Private Sub CloseMe()
        Me.Close()
        clsIdx = clsIdx - 1
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
    End Sub
End Class
