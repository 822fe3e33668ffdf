' Shows a subject list in a grid that the user searches by typing, picks from with Enter, and
' edits through a hidden panel. The Load event calls unloadframe, sizes and centres the form, then
' subjectload fills myDt, which the keypress search filters in memory. The meLoadAs mode picks the
' query ("markfill" reads mapping for clsid) and what Enter and Escape do ("admi" writes the
' picked row into the admission form's subject grid). F2 and F3 set mySubTask and open the panel,
' and Enter in txtSubject inserts or updates, then reloads the grid.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports MaterialSkin
Friend Class subjectlistform

    ''' <summary>
    ''' Mode text compared against "markfill", "admi" and "multiselect" in the handlers below; any
    ''' other value gets the plain subjects list and the non-admission Escape path.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    ''' <summary>
    ''' Rows from the last subjectload; each search keystroke builds a new DataView over this table,
    ''' so it must be loaded before typing starts.
    ''' </summary>
    Dim myDt As DataTable
    ''' <summary>
    ''' Holds "new" or "edit", set by F2 or F3 and read by Enter in txtSubject to choose insert or
    ''' update.
    ''' </summary>
    Public mySubTask As String
    ''' <summary>
    ''' For edit, the id of the row being renamed; for new, the next id computed just before the
    ''' insert.
    ''' </summary>
    Public mySubId As Double
    Public myClassId As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub subjectlistform_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call unloadframe()
        Call AlignMe()
        Call subjectload()
    End Sub

    Sub AlignMe()
        Me.Width = 645
        Me.Height = 500
        ' Centres within mainwidth/mainheight, e.g. 1024 wide gives (1024-645)/2 = 189.5, which
        ' becomes 190 when stored in the Integer Left.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2

        ' The create/edit panel starts hidden; only F2 or F3 show it.
        panelCreateSubject.Visible = False

    End Sub
    Private Sub subjectload()
        Dim myCommand As New OleDbCommand
        Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternate rows are 10 darker per channel, e.g. a back colour of (240,240,240) gives
        ' (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Dim myConnection As New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()

        If meLoadAs = "markfill" Then
            myCommand = New OleDbCommand
            myCommand.Connection = myConnection
            ' Val turns clsid into a number, so non-numeric text queries class 0; the srno order
            ' is then replaced by the subject sort of the DataView.
            myCommand.CommandText = "select * from mapping where classid=" & Val(clsid) & " order by srno "
            myDt = New DataTable

            Dim adapt1 As OleDbDataAdapter
            adapt1 = New OleDbDataAdapter(myCommand)
            adapt1.Fill(myDt)

            ' With no rows the grid keeps whatever data source it had and is not focused.
            If myDt.Rows.Count <> 0 Then
                Dim dv As New DataView
                dv = New DataView(myDt, "", "subject", DataViewRowState.CurrentRows)
                DGV.DataSource = dv

                Dim colCount As Integer
                ' Hides every column and then shows only subject at full grid width; the hidden id
                ' column is still read by Enter and F3.
                colCount = DGV.Columns.Count - 1
                Dim i As Integer
                For i = 0 To colCount
                    DGV.Columns(i).Visible = False
                Next

                DGV.Columns("subject").Visible = True
                DGV.Columns("subject").Width = DGV.Width

                DGV.Focus()

            End If
        Else

            myCommand = New OleDbCommand
            myCommand.Connection = myConnection
            myCommand.CommandText = "select * from subjects order by subject "
            myDt = New DataTable

            Dim adapt1 As OleDbDataAdapter
            adapt1 = New OleDbDataAdapter(myCommand)
            adapt1.Fill(myDt)

            If myDt.Rows.Count <> 0 Then
                Dim dv As New DataView
                dv = New DataView(myDt, "", "subject", DataViewRowState.CurrentRows)
                DGV.DataSource = dv

                Dim colCount As Integer
                colCount = DGV.Columns.Count - 1
                Dim i As Integer
                For i = 0 To colCount
                    DGV.Columns(i).Visible = False
                Next

                DGV.Columns("subject").Visible = True
                DGV.Columns("subject").Width = DGV.Width

                DGV.Focus()

            End If

        End If


        myConnection.Close()
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        If e.KeyCode = Keys.Enter Then
            If meLoadAs = "admi" Then
                newStudAdmForm(stdIndex).Enabled = True
                ' Copies the picked subject name and id into the current row of the admission
                ' grid, and numbers it by row index plus one, so row 0 gets 1.
                newStudAdmForm(stdIndex).DGV_SUBJECT.Item("colSubject", newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentRow.Index).Value = DGV.Item("subject", DGV.CurrentRow.Index).Value
                newStudAdmForm(stdIndex).DGV_SUBJECT.Item("subid", newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentRow.Index).Value = DGV.Item("id", DGV.CurrentRow.Index).Value
                newStudAdmForm(stdIndex).DGV_SUBJECT.Item("colSno", newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentRow.Index).Value = newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentRow.Index + 1

                ' When the filled row is the last one, a new row is added and the cursor moves to
                ' its colSubject cell, ready for the next pick.
                If newStudAdmForm(stdIndex).DGV_SUBJECT.Rows.Count = newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentRow.Index + 1 Then
                    newStudAdmForm(stdIndex).DGV_SUBJECT.Rows.Add()
                    newStudAdmForm(stdIndex).DGV_SUBJECT.CurrentCell = newStudAdmForm(stdIndex).DGV_SUBJECT.Rows(newStudAdmForm(stdIndex).DGV_SUBJECT.Rows.Count - 1).Cells("colSubject")
                End If

                newStudAdmForm(stdIndex).DGV_SUBJECT.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            If meLoadAs = "admi" Then
                Me.Close()
                ShadowForm2.Close()
                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).DGV_SUBJECT.Focus()
            Else
                ' Outside admission mode, Escape calls loadframe to pair with the unloadframe call
                ' in Load, then re-enables mainform and focuses its first button.
                Me.Close()
                ShadowForm2.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

        ElseIf e.KeyCode = Keys.F2 Then

            mySubTask = "new"
            ' Disabling the grid keeps its key handlers from firing while the panel is in use.
            DGV.Enabled = False
            panelCreateSubject.Visible = True
            txtSubject.Text = String.Empty
            txtSubject.Focus()

        ElseIf e.KeyCode = Keys.F3 AndAlso DGV.CurrentRow IsNot Nothing Then

            mySubTask = "edit"
            DGV.Enabled = False
            panelCreateSubject.Visible = True
            mySubId = DGV.Item("id", DGV.CurrentRow.Index).Value
            txtSubject.Text = DGV.Item("subject", DGV.CurrentRow.Index).Value
            txtSubject.Focus()

        End If

    End Sub

    Private Sub txtSubject_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSubject.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape reloads the list before hiding the panel, so the grid shows fresh rows with
            ' no search filter.
            Call subjectload()
            panelCreateSubject.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If

        If e.KeyCode = Keys.Enter Then

            Dim myConnection As New OleDbConnection
            myConnection.ConnectionString = connectionString
            myConnection.Open()
            If mySubTask = "new" Then
                ' Empty text is ignored for new subjects; the edit branch has no such check.
                If txtSubject.Text <> "" Then
                    Dim myCommand As New OleDbCommand
                    myCommand = New OleDbCommand
                    myCommand.Connection = myConnection
                    ' The new id is the highest existing id plus one, e.g. ids up to 7 give 8; an
                    ' empty table gives 1.
                    myCommand.CommandText = "select id from subjects order by id desc "

                    Dim myLastId As New DataTable
                    Dim adapt1 As OleDbDataAdapter
                    adapt1 = New OleDbDataAdapter(myCommand)
                    adapt1.Fill(myLastId)

                    If myLastId.Rows.Count > 0 Then
                        mySubId = myLastId.Rows(0).Item("id") + 1
                    Else
                        mySubId = 1
                    End If

                    myCommand = New OleDbCommand
                    myCommand.Connection = myConnection
                    ' OleDb fills ? placeholders by position, not by the @a/@b names, so the
                    ' AddWithValue order must follow the ? order in the SQL, as it also does in
                    ' the update.
                    myCommand.CommandText = "insert into subjects(id,subject) values(?,?) "
                    myCommand.Parameters.AddWithValue("@a", mySubId)
                    myCommand.Parameters.AddWithValue("@b", txtSubject.Text)
                    myCommand.ExecuteNonQuery()
                    Call subjectload()
                    txtSubject.Focus()
                    ' After an insert the panel stays open with empty text and mySubTask still
                    ' "new", so several subjects can be added one after another.
                    txtSubject.Text = ""
                End If

            ElseIf mySubTask = "edit" Then
                Dim myCommand As New OleDbCommand
                myCommand.Connection = myConnection
                myCommand.CommandText = "update subjects set subject=? where id=? "
                myCommand.Parameters.AddWithValue("@b", txtSubject.Text)
                myCommand.Parameters.AddWithValue("@a", CDbl(mySubId))
                myCommand.ExecuteNonQuery()
                Call subjectload()
                panelCreateSubject.Visible = False
                DGV.Enabled = True
                DGV.Focus()

            End If
            myConnection.Close()
        End If
    End Sub

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' JetLoad_KeyPress gets the key code before this form applies its own search handling.
        Call JetLoadModule.JetLoad_KeyPress(KeyAscii, sender, Me)

        ' In multiselect mode space, *, -, + and / skip the search; the control codes for Ctrl+S,
        ' A, V, E, T, X, D and Tab skip it in every mode.
        If (meLoadAs = "multiselect" And KeyAscii = 32) _
        Or (meLoadAs = "multiselect" And KeyAscii = 42) _
        Or (meLoadAs = "multiselect" And KeyAscii = 45) _
        Or (meLoadAs = "multiselect" And KeyAscii = 43) _
        Or (meLoadAs = "multiselect" And KeyAscii = 47) _
        Or KeyAscii = 19 Or KeyAscii = 1 Or KeyAscii = 22 Or KeyAscii = 5 _
        Or KeyAscii = 20 Or KeyAscii = 24 Or KeyAscii = 4 Or KeyAscii = 9 Then
        Else
            ' Enter and Escape are left to DGV_KeyDown.
            If KeyAscii = 13 Or KeyAscii = 27 Then
            Else
                ' Backspace drops the last search character; the filter below is still rebuilt, so
                ' the match widens again.
                If KeyAscii = 8 Then
                    Dim length As Integer
                    length = Len(lblSearch.Text)
                    If length > 0 Then
                        lblSearch.Text = Strings.Left(lblSearch.Text, length - 1)
                    End If
                ElseIf KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 _
                                                    Or KeyAscii = 39 _
                                                    Or KeyAscii = 18 Or KeyAscii = 92 Or KeyAscii = 91 _
                                                    Or KeyAscii = 35 Or KeyAscii = 36 Then
                Else
                    lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                End If

                If KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 _
                                                    Or KeyAscii = 39 _
                                                    Or KeyAscii = 18 Or KeyAscii = 92 Or KeyAscii = 91 _
                                                    Or KeyAscii = 35 Or KeyAscii = 36 Then
                Else

                    Dim myFilter As String
                    ' Brackets * and doubles single quotes before wrapping the text in %
                    ' wildcards, e.g. typing MA gives (subject like '%MA%').
                    myFilter = "(subject like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "
                    Dim dv As DataView
                    dv = New DataView(myDt, myFilter, "subject", DataViewRowState.CurrentRows)
                    DGV.DataSource = dv

                    ' Label6 shows how many rows match the current search.
                    Label6.Text = "> " & DGV.Rows.Count
                    ' On no match a message is shown and the last typed character is removed, but
                    ' the view is not rebuilt, so the grid stays empty until the next key.
                    If DGV.Rows.Count = 0 Then
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = DGV
                        MessageForm.msg1 = "Sorry !"
                        MessageForm.msg2 = Trim(lblSearch.Text)
                        MessageForm.msg3 = "Not found"
                        MessageForm.Show()

                        Dim length As Integer
                        length = Len(lblSearch.Text)
                        If length > 0 Then
                            lblSearch.Text = Strings.Left(lblSearch.Text, length - 1)
                        End If

                    End If

                End If

            End If
            KeyAscii = 0
        End If

    End Sub
End Class
