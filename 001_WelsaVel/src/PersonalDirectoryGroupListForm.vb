' Shows the member groups from the database in a grid, each with a count of its mapped members,
' and sizes the form to fit the main window. Load sets the search column and runs Align, while
' Load_Group fills and styles the grid. Key handlers add type-ahead search on the group name
' through lblSearch, whose text carries over between keypresses. Enter opens
' PersonalDirectoryListForm for the chosen group. When meLoadAs is "multiselect", a check column
' and marking keys let selectStation pass a quoted list of values to whichever form meLoadFrom
' names.
Imports System.Data.OleDb
Public Class PersonalDirectoryGroupListForm
    ''' <summary>
    ''' The value "multiselect" adds the check column and turns on the marking keys. Any other value
    ''' gives a plain single-choice list.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Escape and selectStation compare this form's Name to decide where control goes back, so it
    ''' must be set before those paths run.
    ''' </summary>
    Public meLoadFrom As Form
    Public myListLoadType As String
    Public mySGcode As String
    Public myTitle As String
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' Column used both for prefix search and for the values selectStation collects. Load sets it
    ''' to "gname".
    ''' </summary>
    Public myFieldName As String
    Public myExtraFieldName As String
    Public myTableName As String
    Public myGroupBy As String
    Public myWhereCondition As String
    ''' <summary>
    ''' Starts empty, and selectStation appends the quoted values to it.
    ''' </summary>
    Dim CityList As String = String.Empty
    ''' <summary>
    ''' Makes the form an MDI child of MainMdi and shows mainform as it is built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub PersonalDirectoryGroupListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        myFieldName = "gname"
        Align()
    End Sub

    ''' <summary>
    ''' Loads the Window1 palette into the module colors, then stacks the title, main panel, search
    ''' panel and footer from top to bottom across the full width.
    ''' </summary>
    Public Sub Align()
        Try
            Load_Color_From_ColorMenu(ColorMenu.Window1)
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = mainwidth
            Me.Height = mainheight2
            Me.Left = 0
            Me.Top = 0
            Me.BackColor = colorMybaseBack
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1
            If myTitle IsNot Nothing Then
                If myTitle.Length > 0 Then
                    lblTitle.Text = myTitle
                End If
            End If

            ' With a zero-height footer its top equals the form height, so the search panel sits
            ' on the bottom edge.
            panelFooter.Height = 0
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height

            panelSearch.Left = 0

            panelSearch.Top = panelFooter.Top - panelSearch.Height
            panelSearch.Width = Me.Width


            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            ' The extra pixel lets the main panel run one pixel under the top of the search panel.
            panelMain.Height = panelSearch.Top - panelMain.Top + 1


            DGV.Left = 5
            DGV.Top = 5

            DGV.Width = Me.Width - 10
            ' Rounds the grid height down to a whole number of 40-pixel rows. For example, a panel
            ' of 500 gives (500-40)/40 = 11.5, Int gives 11, and the grid is 440 high.
            DGV.Height = Int((panelMain.Height - 40) / 40) * 40
            DGV.RowTemplate.Height = 40
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every group with a correlated count from memberMapping. The connection is closed after
    ''' the fill and disposed in Finally even when an error is shown.
    ''' </summary>
    Sub Load_Group()
        Dim cn As New OleDbConnection
        Try
            If myWhereCondition Is Nothing Then myWhereCondition = String.Empty
            If myExtraFieldName Is Nothing Then myExtraFieldName = String.Empty
            cn.ConnectionString = connectionString
            cn.Open()

            Dim strQuery As String = String.Empty

            ' A group with no mapping rows gets cnt 0, not a missing value.
            strQuery = "select g.*,(select count(*) from memberMapping where gcode=g.code)as cnt from memberGroups as g"


            Dim da As New OleDbDataAdapter(strQuery, cn)
            Dim dt As New DataTable
            da.Fill(dt)
            cn.Close()
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)
            ' Alternate rows are 5 brighter in each channel than the form back color; for example,
            ' 30,30,30 becomes 35,35,35.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            ' On an empty result the grid keeps its earlier contents and nothing gets focus.
            If dt.Rows.Count > 0 Then
                DGV.DataSource = dt
                ' Every bound column is hidden first, so only the name, the count and any check
                ' column show.
                For i As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next
                ' The check column is added after binding, so it is unbound and its marks live
                ' only in the grid. The name width leaves 150 pixels for check (50) and cnt (100).
                If meLoadAs = "multiselect" Then
                    Dim dgvCol As New DataGridViewCheckBoxColumn()
                    dgvCol.Name = "check"
                    DGV.Columns.Add(dgvCol)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns("gname").DisplayIndex = 1
                    DGV.Columns("gname").Width = DGV.Width - 150
                    DGV.Columns("gname").Visible = True
                    DGV.Columns("gname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGV.Columns("cnt").DisplayIndex = 2
                    DGV.Columns("cnt").Width = 100
                    DGV.Columns("cnt").Visible = True
                    DGV.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    DGV.Columns("gname").DisplayIndex = 0
                    DGV.Columns("gname").Width = DGV.Width - 100
                    DGV.Columns("gname").Visible = True
                    DGV.Columns("gname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    DGV.Columns("cnt").DisplayIndex = 1
                    DGV.Columns("cnt").Width = 100
                    DGV.Columns("cnt").Visible = True
                    DGV.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                ' Starting on the first row's name cell means search and Enter act from the top.
                DGV.CurrentCell = DGV.Rows(0).Cells("gname")
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            cn.Dispose()
        End Try
    End Sub


    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' This form stays disabled while the member list is open.
        If KeyCode = Keys.Enter And DGV.Rows.Count > 0 Then
            Me.Enabled = False
            PersonalDirectoryListForm.meLoadFrom = Me.Name
            PersonalDirectoryListForm.meLoadAs = "groups"
            PersonalDirectoryListForm.myGroupCode = DGV("code", DGV.CurrentRow.Index).Value
            ' A group with mapped members asks for "unmapped", and an empty group asks for "all".
            ' For example, cnt 3 gives "unmapped" and cnt 0 gives "all".
            If Val(DGV("cnt", DGV.CurrentRow.Index).Value) > 0 Then
                PersonalDirectoryListForm.myGroupMember = "unmapped"
            Else
                PersonalDirectoryListForm.myGroupMember = "all"
            End If
            PersonalDirectoryListForm.Show()
            ' The list is shown before its members are loaded, and then its grid takes focus.
            PersonalDirectoryListForm.Load_Members()
            PersonalDirectoryListForm.DGV.Focus()
        ElseIf KeyCode = Keys.Escape Then
            ' Escape only closes the form when it was opened from mainform, and in that case
            ' returns focus to its first button. Otherwise nothing happens.
            If meLoadFrom.Name = mainform.Name Then
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Me.Close()
            End If
        End If
        ' Leaving Handled False lets the grid still run its own handling of the key.
        e.Handled = False
    End Sub


    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAsc As Integer = Asc(e.KeyChar)
        Dim J As Integer
        ' In multiselect mode the codes 43, 45, 42, 47 and space are marking keys, so they skip
        ' the search text and are handled further down.
        If (KeyAsc = 43 And meLoadAs = "multiselect") Or (KeyAsc = 45 And meLoadAs = "multiselect") Or (KeyAsc = 42 And meLoadAs = "multiselect") Or (KeyAsc = 47 And meLoadAs = "multiselect") Or (KeyAsc = Keys.Space And meLoadAs = "multiselect") Then
        Else
            ' Keys.Enter (13) and Keys.Escape (27) match the carriage-return and escape character
            ' codes, so those keys never add to the search.
            If Not KeyAsc = Keys.Enter And Not KeyAsc = Keys.Escape Then
                Dim sslen As Integer
                Dim I As Short
                If KeyAsc = 8 Then   'Backspace Condition To Delete The Last Letter Part 1 Of Part 2
                    I = Len(Me.lblSearch.Text)
                    If I > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(Me.lblSearch.Text, I - 1)
                ElseIf Not (KeyAsc = Keys.Escape Or KeyAsc = Keys.Enter Or KeyAsc = Keys.Menu) Then
                    lblSearch.Text = lblSearch.Text + Chr(KeyAsc)  '  and combines into Search Box
                End If
                If Not (KeyAsc = Keys.Escape Or KeyAsc = Keys.Enter Or KeyAsc = Keys.Menu) Then
                    ' J stays 0 until the first row whose name starts with the search text, and
                    ' only that row becomes current.
                    sslen = Len(Trim(Me.lblSearch.Text))
                    For K As Integer = 0 To DGV.Rows.Count - 1
                        If Microsoft.VisualBasic.Left(DGV.Item(myFieldName, K).Value, sslen) = lblSearch.Text And J = 0 Then
                            DGV.Rows(K).Selected = True
                            DGV.CurrentCell = DGV.Rows(K).Cells(myFieldName)
                            ' Puts the match seven rows below the top when possible; for example,
                            ' K = 12 scrolls to row 5, and K of 7 or less scrolls to row 0.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(K > 7, K - 7, 0)
                            DGV.Rows(K).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            J = 1
                        End If
                    Next K
                    ' When nothing matches, the last typed character is removed, so the text stays
                    ' at the longest prefix that matched. For example, "Fa" matches but "Fax"
                    ' drops back to "Fa".
                    If Not J = 1 And sslen > 0 Then  '  Displays A Message When No Match Found
                        MsgBox("Eh ! " & Trim(Me.lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        I = Len(Me.lblSearch.Text)
                        If I > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(Me.lblSearch.Text, I - 1)
                    End If
                End If
            End If
        End If

        If meLoadAs = "multiselect" Then
            If KeyAsc = 43 Then
                ' Plus marks the row and moves down one, and on the last row the cursor stays put.
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAsc = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space toggles the mark on the current row, then moves down like plus and minus.
            If KeyAsc = 32 Then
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
            ' Star marks every row and returns, while slash clears every row.
            If KeyAsc = 42 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = True
                Next
                Exit Sub
            End If
            If KeyAsc = 47 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = False
                Next
            End If
        End If
    End Sub



    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        ' Errors are skipped, so when there is no current row or fewer than four columns the
        ' labels simply keep what they had. Columns are read by position, hidden ones included.
        On Error Resume Next
        lblInfo1.Text = DGV.Item(0, DGV.CurrentRow.Index).Value
        lblInfo2.Text = DGV.Item(1, DGV.CurrentRow.Index).Value
        lblInfo3.Text = DGV.Item(2, DGV.CurrentRow.Index).Value
        lblInfo4.Text = DGV.Item(3, DGV.CurrentRow.Index).Value

    End Sub
    ''' <summary>
    ''' Works like the KeyPress search but compares against the trimmed text. It also recolors every
    ''' row whose name has the prefix, not just the first.
    ''' </summary>
    Sub DirectSerch()
        Dim J As Short
        ' X holds the length of the trimmed search text and is used as the prefix length below.
        X = Len(Trim(Me.lblSearch.Text))

        For i As Integer = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV.Item(myFieldName, i).Value, X) = Trim(Me.lblSearch.Text) And J = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells(myFieldName)
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                J = 1
            End If
            If Microsoft.VisualBasic.Left(DGV.Item(myFieldName, i).Value, X) = Trim(Me.lblSearch.Text) And X > 0 Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If

        Next i
        ' A failed search removes the last character, as in KeyPress.
        If Not J = 1 And X > 0 Then
            MsgBox("Eh ! " & Trim(Me.lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            Dim I As Short
            I = Len(Me.lblSearch.Text)
            If I > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(Me.lblSearch.Text, I - 1)
        End If
    End Sub
    ''' <summary>
    ''' Builds a comma-separated list of quoted values from the checked rows. For example, checked
    ''' "Pune" and "O'Hara" give 'Pune','O''Hara'. Mid cuts off the trailing comma.
    ''' </summary>
    Private Sub selectStation()
        Dim [cstr] As String = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                CityList = CityList & QuoteListValue(DGV.Item(myFieldName, i).Value) & ","
            End If
        Next
        If CityList.Length > 0 Then
            CityList = Mid(CityList, 1, Len(CityList) - 1)
        Else
            CityList = QuoteListValue(DGV.Item(myFieldName, DGV.CurrentRow.Index).Value)
        End If
        ' The caller's name decides which list field gets the values. Each branch then reloads the
        ' caller and closes the top selection and shadow forms, lowering both indexes so they
        ' match the forms still open.
        If meLoadFrom.Name = "CrmCustomerListForm" Then
            CrmCustomerListForm.Enabled = True
            If myFieldName = "dsc" Then
                CrmCustomerListForm.myDscList = CityList
            ElseIf myFieldName = "mf1" Then
                CrmCustomerListForm.myQuery2 = CityList
            ElseIf myFieldName = "mf2" Then
                CrmCustomerListForm.myQuery3 = CityList
            End If
            CrmCustomerListForm.Load_Customers()
            CrmCustomerListForm.DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex = sltIndex - 1
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        ElseIf meLoadFrom.Name = "StudentListForm" Then
            newStudentListForm(stdlIndex).Enabled = True
            newStudentListForm(stdlIndex).myCityList = CityList

            newStudentListForm(stdlIndex).Load_Students()
            newStudentListForm(stdlIndex).DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex = sltIndex - 1
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        ElseIf meLoadFrom.Name = PersonalDirectoryListForm.Name Then
            PersonalDirectoryListForm.Enabled = True
            If myFieldName = "city" Then
                PersonalDirectoryListForm.myCityList = CityList
            ElseIf myFieldName = "state" Then
                PersonalDirectoryListForm.myStateList = CityList
            ElseIf myFieldName = "country" Then
                PersonalDirectoryListForm.myCountryList = CityList
            End If
            PersonalDirectoryListForm.Load_Members()
            PersonalDirectoryListForm.DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex = sltIndex - 1
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        End If
    End Sub

    ''' <summary>
    ''' Wraps the value in single quotes and doubles any quote inside it, so the result can sit in
    ''' an SQL list of values.
    ''' </summary>
    Private Function QuoteListValue(ByVal value As Object) As String
        Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
    End Function
End Class
