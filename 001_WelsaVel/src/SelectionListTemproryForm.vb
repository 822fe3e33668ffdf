' Shows a pick list of one column's values so the user can fill a field on another form. Callers
' set the public fields, above all meLoadFrom, myFieldName and myTableName, before the form loads,
' because Load runs Align and then Load_Ledgers, and both read them. The list comes from one of
' three sources: a database query over OleDb, the shared dtStates table, or a copy of
' newcompanyform's table. Typed characters build a search text that refilters dt through a
' DataView. Enter writes the chosen value, or a quoted list in multiselect mode, back to the
' calling form, and Escape clears or restores it. Both keys then close the form found at
' newSelectionListForm(sltIndex), close newShadowForm(IndexShadow), and decrement both counters.
Imports System.Data.OleDb
Public Class SelectionListTemproryForm
    ''' <summary>
    ''' Holds the mode string. "multiselect" adds the check column and routes Enter to
    ''' selectStation. For LabRegistrationForm, "lab", "doctor", "ref" and "test" choose which
    ''' fields Enter fills.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Holds the calling form. Its Name picks the branch in Align, Load_Ledgers and both key
    ''' handlers, so it must be set before Load, or reading .Name throws.
    ''' </summary>
    Public meLoadFrom As Form

    Public myListLoadType As String
    Public mySGcode As String
    ''' <summary>
    ''' Replaces the title label text only when it is set and not empty. Otherwise the designer text
    ''' stays.
    ''' </summary>
    Public myTitle As String
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    ''' <summary>
    ''' Align copies these five colours from the shared colour globals after picking a scheme, so
    ''' later grid formatting uses the scheme that was current when this form opened.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' Names the column that is shown, sorted, searched and returned. It must exist in dt for every
    ''' source, because the DataView sort and the column lookups use it.
    ''' </summary>
    Public myFieldName As String
    ''' <summary>
    ''' Holds extra column names that are added raw, without brackets, to both the select list and
    ''' the group by list. In the transaction form branch, any non-blank value makes a rem1 pick
    ''' fill all eight remark boxes.
    ''' </summary>
    Public myExtraFieldName As String
    ''' <summary>
    ''' An empty string makes Load_Ledgers use dtStates instead of querying. Nothing makes the
    ''' Length test throw, and the Catch in Load_Ledgers shows that exception in a message box.
    ''' </summary>
    Public myTableName As String
    ''' <summary>
    ''' Only the exact lower-case string "yes" selects the grouped query.
    ''' </summary>
    Public myGroupBy As String
    ''' <summary>
    ''' Is appended verbatim after "where [field]&lt;&gt;''". It therefore has to begin with a
    ''' connective such as "and" to form valid SQL.
    ''' </summary>
    Public myWhereCondition As String
    Dim sql As String = String.Empty
    ''' <summary>
    ''' Holds the full list behind every filtered view. Search and selection always filter this
    ''' table, never the grid's current view.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Collects the quoted, comma-separated values that selectStation hands back to list-style
    ''' callers.
    ''' </summary>
    Dim CityList As String = String.Empty
    ''' <summary>
    ''' The rows ticked in multiselect mode, kept while the search refilters the grid.
    ''' </summary>
    Dim checkedRows As New List(Of DataRow)

    Public Sub New()
        InitializeComponent()
        ' Makes the form an MDI child of MainMdi before it is shown, so it opens inside the main
        ' window.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Align must run first. Load_Ledgers sizes columns from DGV.Width and formats the grid with
    ''' Me.BackColor and the colour fields, and Align sets all of these.
    ''' </summary>
    Private Sub SelectionListTemproryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Align()
        Load_Ledgers()
    End Sub

    Sub Align()
        Try
            ' Counts the open MDI child forms to pick one of seven colour schemes. For example, 2
            ' open children select Window3. A count of 7 or more matches no branch, so the colour
            ' globals keep whatever values they already had.
            Dim count0 As Int32 = Application.OpenForms.Cast(Of Form).Where(Function(openForm) openForm.IsMdiChild).Count

            If count0 = 0 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf count0 = 1 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf count0 = 2 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf count0 = 3 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf count0 = 4 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf count0 = 5 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf count0 = 6 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            ' Only newcompanyform gets the wide 650-pixel list. Every other caller gets 380.
            If meLoadFrom.Name = newcompanyform.Name Then
                Me.Width = 650
            Else
                Me.Width = 380
            End If
            Me.Height = 470
            ' Right-aligns the form 65 pixels in from mainwidth. For example, with mainwidth 1366
            ' and width 380, Left = 1366 - 380 - 65 = 921.
            Me.Left = mainwidth - Me.Width - 15 - 50
            Me.Top = 40
            Me.BackColor = colorMybaseBack
            lblTitle.Left = -2
            ' The title label starts 2 pixels left of the form and is 20 pixels wider than it, so
            ' its edges and border fall outside the visible client area.
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1
            If myTitle IsNot Nothing Then
                If myTitle.Length > 0 Then
                    lblTitle.Text = myTitle
                End If
            End If
            ' Panels are stacked from the bottom up: footer at the bottom, search just above it
            ' with a 1-pixel overlap, and the main panel filling the space between the title and
            ' the search panel. For example, with height 470 and 30-pixel footer, search and
            ' title, the footer top is 440, the search top is 411, the main top is 29 and the main
            ' height is 383.
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height

            panelSearch.Left = 0
            panelSearch.Top = panelFooter.Top - panelSearch.Height + 1
            panelSearch.Width = Me.Width
            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = panelSearch.Top - panelMain.Top + 1

            DGV.Left = 5
            DGV.Top = 5
            DGV.Width = Me.Width - 10
            ' Rounds the grid height down to a whole number of 28-pixel rows so no partial row
            ' shows. For example, panelMain height 383 gives Int(373 / 28) = 13 rows, so the
            ' height is 364.
            DGV.Height = Int((panelMain.Height - 10) / 28) * 28
            DGV.RowTemplate.Height = 28

        Catch ex As Exception
            ' Any layout exception is shown with its full text, and the remaining layout steps are
            ' skipped. Load_Ledgers still runs afterwards.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills dt from the chosen source, formats the grid, binds a sorted view, and leaves only the
    ''' field column visible (plus the check column in multiselect mode). With an empty dt the grid
    ''' is left unbound, and no column or focus setup happens.
    ''' </summary>
    Sub Load_Ledgers()
        Try
            ' Normalises Nothing to empty strings because both fields are tested with .Length
            ' below.
            If myWhereCondition Is Nothing Then myWhereCondition = String.Empty
            If myExtraFieldName Is Nothing Then myExtraFieldName = String.Empty
            sql = String.Empty
            ' newcompanyform never queries the database. It takes a copy of its own table, so
            ' nothing done to this list touches the caller's table.
            If meLoadFrom.Name <> newcompanyform.Name Then
                If myTableName.Length > 0 Then

                    If myGroupBy = "yes" Then
                        ' Produces one row per distinct combination of the field and the extra
                        ' columns. For example, field "city" with extras "paradd,paradd1" gives
                        ' select [city],paradd,paradd1 from T where [city]<>'' group by
                        ' [city],paradd,paradd1. Only those columns reach dt, so any column that
                        ' Enter reads later must be listed here.
                        sql = "select [" & myFieldName & "]" & IIf(myExtraFieldName.Length > 0, "," & myExtraFieldName, "") & " from " & myTableName & " where [" & myFieldName & "]<>'' "
                        If myWhereCondition.Length > 0 Then
                            sql = sql & " " & myWhereCondition & " "
                        End If
                        sql = sql & "group by [" & myFieldName & "]" & IIf(myExtraFieldName.Length > 0, "," & myExtraFieldName, "") & " "
                    Else
                        ' The ungrouped query returns every column. Enter branches that read other
                        ' columns, such as id, rate, paradd2 or gene2, depend on this mode or on
                        ' listing those columns as extras.
                        sql = "select * from " & myTableName & " where [" & myFieldName & "]<>'' "
                        If myWhereCondition.Length > 0 Then
                            sql = sql & " " & myWhereCondition & " "
                        End If

                    End If
                    ' The Using block disposes the connection even if Fill throws. The exception
                    ' is then shown by the Catch below.
                    Using cn As New OleDbConnection
                    cn.ConnectionString = connectionString
                    cn.Open()
                    ' Order by is added last, so it follows either the where clause or the group
                    ' by clause.
                    sql = sql & " Order by [" & myFieldName & "] "
                    Dim da As New OleDbDataAdapter(sql, cn)
                    ' Fill adds rows to dt. dt starts empty for each new instance of this form, so
                    ' a single load gives exactly the query result.
                    da.Fill(dt)
                    cn.Close()
                    End Using
                Else
                    ' Assigns the shared dtStates table itself, not a copy. The views built later
                    ' filter and sort that shared table without changing its rows.
                    dt = dtStates
                End If
            Else
                dt = newcompanyform.myDtComptype.Copy
            End If
            ' The four fields hpost, hcity, hstate and hcountry are shown in a different font face
            ' from every other field. All other formatting arguments are the same.
            If myFieldName = "hpost" Or myFieldName = "hcity" Or myFieldName = "hstate" Or myFieldName = "hcountry" Then
                FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Kruti Dev 010", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)
            Else
                FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)
            End If
            ' Makes alternate rows 5 units lighter in each channel than the form background. For
            ' example, a background of (200, 220, 240) gives alternate rows of (205, 225, 245).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            If dt.Rows.Count > 0 Then
                ' The view has no filter and is sorted on the field, so the first row shown is the
                ' lowest value.
                Dim dv As New DataView(dt, "", myFieldName, DataViewRowState.CurrentRows)
                DGV.DataSource = dv
                ' Hides every bound column. Only the field column, and the check column in
                ' multiselect mode, are turned back on below.
                For i = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next
                DGV.RowTemplate.Height = 28
                If meLoadAs = "multiselect" Then
                    ' The check column is unbound, so ticks live in the grid rows and never in dt
                    ' (checkedRows keeps them while the search refilters the grid). It is added
                    ' after the bound columns, so grid indices 0 to 3 still refer to dt's first
                    ' four columns.
                    Dim column As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                    column.Name = "check"
                    DGV.Columns.Add(column)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns(myFieldName).DisplayIndex = 1
                    DGV.Columns(myFieldName).Width = DGV.Width - 50
                Else
                    DGV.Columns(myFieldName).DisplayIndex = 0
                    DGV.Columns(myFieldName).Width = DGV.Width
                End If

                DGV.Columns(myFieldName).Visible = True
                DGV.Columns(myFieldName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Places the current cell on the first row of the field column. This also triggers
                ' SelectionChanged, which fills the info labels.
                DGV.CurrentCell = DGV.Rows(0).Cells(myFieldName)
                DGV.Focus()
                ' Shows the row count after a "] " prefix. It is set only here, so later search
                ' filtering does not update it.
                Me.Label3.Text = "] " & DGV.Rows.Count
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enter needs at least one row. It copies the current row into the caller chosen by
    ''' meLoadFrom.Name, then closes this list and its shadow. Escape works with or without rows: it
    ''' clears or restores the caller's field, then always closes. Callers are matched by form Name
    ''' strings, so renaming a calling form breaks its branch without any error.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter And DGV.Rows.Count > 0 Then
            ' In multiselect mode every caller is handled by selectStation, whichever form opened
            ' the list.
            If meLoadAs = "multiselect" Then
                selectStation()
            ElseIf meLoadFrom.Name = "CrmCustomerNewForm" Then
                CrmCustomerNewForm.Enabled = True
                If myFieldName = "dsc" Then
                    CrmCustomerNewForm.txtQuery1.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtQuery1.Focus()
                ElseIf myFieldName = "mf1" Then
                    CrmCustomerNewForm.txtQuery2.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtQuery2.Focus()
                ElseIf myFieldName = "mf2" Then
                    CrmCustomerNewForm.txtQuery3.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtQuery3.Focus()
                ElseIf myFieldName = "city" Then
                    CrmCustomerNewForm.txtCity.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtCity.Focus()
                ElseIf myFieldName = "state" Then
                    CrmCustomerNewForm.txtState.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtState.Focus()
                ElseIf myFieldName = "country" Then
                    CrmCustomerNewForm.txtCountry.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    CrmCustomerNewForm.txtCountry.Focus()
                End If
                ' Decrements the shared list and shadow counters right after closing, so the next
                ' list opened reuses the freed slots.
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "addledgerform" Then
                addledgerform.Enabled = True
                If myFieldName = "city" Then
                    addledgerform.txtCity.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    ' The "& String.Empty" turns a DBNull cell into an empty string, so these
                    ' optional address columns can be blank. The paradd2, paradd and paradd1
                    ' columns must be present in dt.
                    addledgerform.txtPinCode.Text = DGV.Item("paradd2", DGV.CurrentRow.Index).Value & String.Empty
                    addledgerform.txtState.Text = DGV.Item("paradd", DGV.CurrentRow.Index).Value & String.Empty
                    addledgerform.txtCountry.Text = DGV.Item("paradd1", DGV.CurrentRow.Index).Value & String.Empty
                    addledgerform.txtPinCode.Focus()
                ElseIf myFieldName = "sname" Then
                    addledgerform.txtState.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    addledgerform.txtCountry.Focus()
                ElseIf myFieldName = "paradd1" Then
                    addledgerform.txtCountry.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    addledgerform.txtPhOff1.Focus()
                ElseIf myFieldName = "bankn" Then
                    addledgerform.txtBankN.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    ' The "bankb" column must be present in dt, because a bank name pick also
                    ' fills the branch box from the same row.
                    addledgerform.txtBankB.Text = DGV.Item("bankb", DGV.CurrentRow.Index).Value
                    addledgerform.txtTransport.Focus()
                ElseIf myFieldName = "bankb" Then
                    addledgerform.txtBankB.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    addledgerform.txtTransport.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "DiagnosisSubLabMasterForm" Then
                DiagnosisSubLabMasterForm.Enabled = True
                DiagnosisSubLabMasterForm.txtLabMst.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                ' Copies the row's "id" alongside the text, so the caller stores the key as well
                ' as the displayed name.
                DiagnosisSubLabMasterForm.myLabId = DGV.Item("id", DGV.CurrentRow.Index).Value
                DiagnosisSubLabMasterForm.txtAcName.Focus()
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "DiagnosisTestCategaryForm" Then
                DiagnosisTestCategaryForm.Enabled = True
                DiagnosisTestCategaryForm.txtSpeciality.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                DiagnosisTestCategaryForm.myLabId = DGV.Item("id", DGV.CurrentRow.Index).Value
                DiagnosisTestCategaryForm.txtPrint.Focus()
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "DiagnosisTestMasterForm" Then
                DiagnosisTestMasterForm.Enabled = True
                DiagnosisTestMasterForm.txtCatName.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                DiagnosisTestMasterForm.myLabId = DGV.Item("id", DGV.CurrentRow.Index).Value
                DiagnosisTestMasterForm.txtSubCat.Focus()
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "LabRegistrationForm" Then
                ' Here the target depends on meLoadAs rather than on the field name. Any other
                ' mode value fills nothing, but the list still closes.
                If meLoadAs = "lab" Then
                    LabRegistrationForm.Enabled = True
                    LabRegistrationForm.txtLab.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    LabRegistrationForm.myLabId = DGV.Item("id", DGV.CurrentRow.Index).Value
                    ' myLabId is set before GetCategary_ID is called, so that call sees the newly
                    ' chosen id.
                    LabRegistrationForm.GetCategary_ID()
                    LabRegistrationForm.txtLab.Focus()
                ElseIf meLoadAs = "doctor" Then
                    LabRegistrationForm.Enabled = True
                    LabRegistrationForm.txtDoctorName.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    LabRegistrationForm.myDoctCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                    LabRegistrationForm.txtRefBy.Focus()
                ElseIf meLoadAs = "ref" Then
                    LabRegistrationForm.Enabled = True
                    LabRegistrationForm.txtRefBy.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    LabRegistrationForm.myRefCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                    LabRegistrationForm.DGV.Focus()
                ElseIf meLoadAs = "test" Then
                    LabRegistrationForm.Enabled = True
                    LabRegistrationForm.txtTestName.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    LabRegistrationForm.myTestId = DGV.Item("id", DGV.CurrentRow.Index).Value
                    ' Shows the rate with two decimals using Val. For example, "150" becomes
                    ' "150.00", and text with no leading number becomes "0.00".
                    LabRegistrationForm.txtRate.Text = Format(Val(DGV.Item("rate", DGV.CurrentRow.Index).Value), "0.00")
                    LabRegistrationForm.txtRate.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1

            ElseIf meLoadFrom.Name = "newadmissionform" Then
                ' Admission forms live in the newStudAdmForm array, so stdIndex must point at the
                ' instance that opened this list.
                newStudAdmForm(stdIndex).Enabled = True
                If myFieldName = "paradd" Then
                    newStudAdmForm(stdIndex).txtState.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newStudAdmForm(stdIndex).txtState.Focus()
                ElseIf myFieldName = "paradd1" Then
                    newStudAdmForm(stdIndex).txtCountry.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newStudAdmForm(stdIndex).txtCountry.Focus()
                ElseIf myFieldName = "remark" Then
                    newStudAdmForm(stdIndex).txtRemark.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newStudAdmForm(stdIndex).txtRemark.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "PersonalDirectoryCreateForm" Then
                PersonalDirectoryCreateForm.Enabled = True
                If myFieldName = "dsc" Then
                    PersonalDirectoryCreateForm.txtQuery1.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtQuery1.Focus()
                ElseIf myFieldName = "post" Then
                    PersonalDirectoryCreateForm.txtPost.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    ' A "post" pick fills all eight address boxes from one row, so hpost, city,
                    ' hcity, state, hstate, country and hcountry must all be columns of dt.
                    PersonalDirectoryCreateForm.txtHPost.Text = DGV.Item("hpost", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtCity.Text = DGV.Item("city", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHCity.Text = DGV.Item("hcity", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtState.Text = DGV.Item("state", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHState.Text = DGV.Item("hstate", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtCountry.Text = DGV.Item("country", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHCountry.Text = DGV.Item("hcountry", DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtPost.Focus()
                ElseIf myFieldName = "hpost" Then
                    PersonalDirectoryCreateForm.txtHPost.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHPost.Focus()
                ElseIf myFieldName = "city" Then
                    PersonalDirectoryCreateForm.txtCity.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtCity.Focus()
                ElseIf myFieldName = "hcity" Then
                    PersonalDirectoryCreateForm.txtHCity.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHCity.Focus()
                ElseIf myFieldName = "state" Then
                    PersonalDirectoryCreateForm.txtState.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtState.Focus()
                ElseIf myFieldName = "hstate" Then
                    PersonalDirectoryCreateForm.txtHState.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHState.Focus()
                ElseIf myFieldName = "country" Then
                    PersonalDirectoryCreateForm.txtCountry.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtCountry.Focus()
                ElseIf myFieldName = "hcountry" Then
                    PersonalDirectoryCreateForm.txtHCountry.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    PersonalDirectoryCreateForm.txtHCountry.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "employee_salary_data" Then
                If myFieldName = "desig" Then
                    employee_salary_data.Enabled = True
                    employee_salary_data.txtDesig.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    employee_salary_data.txtDepart.Focus()
                ElseIf myFieldName = "dept" Then
                    employee_salary_data.Enabled = True
                    employee_salary_data.txtDepart.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    employee_salary_data.txtDepart.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "EmployeeMasterForm" Then
                If myFieldName = "desig" Then
                    EmployeeMasterForm.Enabled = True
                    EmployeeMasterForm.txtDesig.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    EmployeeMasterForm.txtDepart.Focus()
                ElseIf myFieldName = "dept" Then
                    EmployeeMasterForm.Enabled = True
                    EmployeeMasterForm.txtDepart.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    EmployeeMasterForm.txtDepart.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "singleledgerform" Then

                newSingleLedgerDisplayForm(slIndex).Enabled = True
                ' myGene1 is set before loadVoucherOf_Single_ledger is called, so the ledger
                ' reloads using the chosen value.
                newSingleLedgerDisplayForm(slIndex).myGene1 = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "newcompanyform" Then
                newcompanyform.Enabled = True
                newcompanyform.txtComptype.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                newcompanyform.txtComptype.Focus()
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "ComplainForm" Then
                If myFieldName = "complain" Then
                    ComplainForm.Enabled = True
                    ComplainForm.txtQuery1.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    ComplainForm.txtStatus.Focus()
                ElseIf myFieldName = "remarkby" Then
                    ComplainForm.Enabled = True
                    ComplainForm.txtRemark.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    ComplainForm.txtRemark.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = transactionform.Name Then
                newTranForm(TFindex).Enabled = True
                ' Trim(x & String.Empty) treats Nothing as empty. With extras set, a rem1 pick
                ' copies all eight remark columns from one row, so rem2 through rem8 must be in
                ' dt.
                If myFieldName = "rem1" And Trim(myExtraFieldName & String.Empty).Length > 0 Then
                    newTranForm(TFindex).txtItemDetailRemark1.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark2.Text = DGV.Item("rem2", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark3.Text = DGV.Item("rem3", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark4.Text = DGV.Item("rem4", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark5.Text = DGV.Item("rem5", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark6.Text = DGV.Item("rem6", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark7.Text = DGV.Item("rem7", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark8.Text = DGV.Item("rem8", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark1.Focus()
                ElseIf myFieldName = "rem1" Then
                    newTranForm(TFindex).txtItemDetailRemark1.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark1.Focus()
                ElseIf myFieldName = "rem2" Then
                    newTranForm(TFindex).txtItemDetailRemark2.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark2.Focus()
                ElseIf myFieldName = "rem3" Then
                    newTranForm(TFindex).txtItemDetailRemark3.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark3.Focus()
                ElseIf myFieldName = "rem4" Then
                    newTranForm(TFindex).txtItemDetailRemark4.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark4.Focus()
                ElseIf myFieldName = "rem5" Then
                    newTranForm(TFindex).txtItemDetailRemark5.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark5.Focus()
                ElseIf myFieldName = "rem6" Then
                    newTranForm(TFindex).txtItemDetailRemark6.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark6.Focus()
                ElseIf myFieldName = "rem7" Then
                    newTranForm(TFindex).txtItemDetailRemark7.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark7.Focus()
                ElseIf myFieldName = "rem8" Then
                    newTranForm(TFindex).txtItemDetailRemark8.Text = DGV.Item(myFieldName, DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtItemDetailRemark8.Focus()
                End If
                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            ElseIf meLoadFrom.Name = "EInvoiceForm" Then
                EInvoiceForm.Enabled = True
                ' The dispatch address is read from six fixed columns whatever myFieldName is, so
                ' the caller's query must return all six.
                EInvoiceForm.TxtDispatchFromName.Text = DGV.Item("fromname", DGV.CurrentRow.Index).Value & String.Empty
                EInvoiceForm.TxtDispatchFromAdd1.Text = DGV.Item("fromadd1", DGV.CurrentRow.Index).Value & String.Empty
                EInvoiceForm.TxtDispatchFromAdd2.Text = DGV.Item("fromadd2", DGV.CurrentRow.Index).Value & String.Empty
                EInvoiceForm.TxtDispatchFromCity.Text = DGV.Item("fromcity", DGV.CurrentRow.Index).Value & String.Empty
                EInvoiceForm.TxtDispatchFromPincode.Text = DGV.Item("frompincode", DGV.CurrentRow.Index).Value & String.Empty
                EInvoiceForm.TxtDispatchFromState.Text = DGV.Item("fromstate", DGV.CurrentRow.Index).Value & String.Empty

                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            End If
        End If
        ' Escape is not gated on row count or mode, and the close after this chain runs for every
        ' caller, including callers that no branch matched.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom.Name = "CrmCustomerListForm" Then
                CrmCustomerListForm.Enabled = True
                If myFieldName = "dsc" Then
                    ' List-style callers treat Escape as removing that filter. The filter string
                    ' is cleared and the list reloads unfiltered.
                    CrmCustomerListForm.myDscList = ""
                ElseIf myFieldName = "mf1" Then
                    CrmCustomerListForm.myQuery2 = ""
                ElseIf myFieldName = "mf2" Then
                    CrmCustomerListForm.myQuery3 = ""
                End If
                CrmCustomerListForm.Load_Customers()
                CrmCustomerListForm.DGV.Focus()
            ElseIf meLoadFrom.Name = "CrmCustomerNewForm" Then
                CrmCustomerNewForm.Enabled = True
                If myFieldName = "dsc" Then
                    CrmCustomerNewForm.txtQuery1.Text = ""
                    CrmCustomerNewForm.txtQuery1.Focus()
                ElseIf myFieldName = "mf1" Then
                    CrmCustomerNewForm.txtQuery2.Text = ""
                    CrmCustomerNewForm.txtQuery2.Focus()
                ElseIf myFieldName = "mf2" Then
                    CrmCustomerNewForm.txtQuery3.Text = ""
                    CrmCustomerNewForm.txtQuery3.Focus()
                ElseIf myFieldName = "city" Then
                    CrmCustomerNewForm.txtCity.Text = ""
                    CrmCustomerNewForm.txtCity.Focus()
                ElseIf myFieldName = "state" Then
                    CrmCustomerNewForm.txtState.Text = ""
                    CrmCustomerNewForm.txtState.Focus()
                ElseIf myFieldName = "country" Then
                    CrmCustomerNewForm.txtCountry.Text = ""
                    CrmCustomerNewForm.txtCountry.Focus()
                End If
            ElseIf meLoadFrom.Name = "addledgerform" Then
                addledgerform.Enabled = True
                If myFieldName = "city" Then
                    addledgerform.txtCity.Text = ""
                    addledgerform.txtCity.Focus()
                ElseIf myFieldName = "paradd" Then
                    addledgerform.txtState.Text = ""
                    addledgerform.txtState.Focus()
                ElseIf myFieldName = "paradd1" Then
                    addledgerform.txtCountry.Text = ""
                    addledgerform.txtCountry.Focus()
                End If
            ElseIf meLoadFrom.Name = "DiagnosisSubLabMasterForm" Then
                DiagnosisSubLabMasterForm.Enabled = True
                ' The stored id is reset to 0 together with the text, so no stale key stays
                ' behind.
                DiagnosisSubLabMasterForm.myLabId = 0
                DiagnosisSubLabMasterForm.txtLabMst.Text = ""
                DiagnosisSubLabMasterForm.txtLabMst.Focus()
            ElseIf meLoadFrom.Name = "DiagnosisTestCategaryForm" Then
                DiagnosisTestCategaryForm.Enabled = True
                DiagnosisTestCategaryForm.myLabId = 0
                DiagnosisTestCategaryForm.txtSpeciality.Text = ""
                DiagnosisTestCategaryForm.txtSpeciality.Focus()
            ElseIf meLoadFrom.Name = "DiagnosisTestMasterForm" Then
                DiagnosisTestMasterForm.Enabled = True
                DiagnosisTestMasterForm.myLabId = 0
                DiagnosisTestMasterForm.txtCatName.Text = ""
                DiagnosisTestMasterForm.txtCatName.Focus()

            ElseIf meLoadFrom.Name = "DoctorReportForm" Then
                DoctorReportForm.Enabled = True
                DoctorReportForm.txtDateFrom.Text = ""
                DoctorReportForm.txtDateFrom.Focus()

            ElseIf meLoadFrom.Name = "StudentListForm" Then
                newStudentListForm(stdlIndex).Enabled = True
                newStudentListForm(stdlIndex).myCityList = ""
                newStudentListForm(stdlIndex).Load_Students()

            ElseIf meLoadFrom.Name = "newcompanyform" Then
                newcompanyform.Enabled = True
                newcompanyform.txtComptype.Text = ""
                newcompanyform.txtComptype.Focus()

            ElseIf meLoadFrom.Name = "LabRegistrationForm" Then
                LabRegistrationForm.Enabled = True
                ' No text changes here. Escape from a test pick returns focus to the test name
                ' box, and every other mode returns it to the lab box.
                If meLoadAs = "lab" Then
                    LabRegistrationForm.txtLab.Focus()
                ElseIf meLoadAs = "doctor" Then
                    LabRegistrationForm.txtLab.Focus()
                ElseIf meLoadAs = "ref" Then
                    LabRegistrationForm.txtLab.Focus()
                ElseIf meLoadAs = "test" Then
                    LabRegistrationForm.txtTestName.Focus()
                End If

            ElseIf meLoadFrom.Name = "newadmissionform" Then
                newStudAdmForm(stdIndex).Enabled = True
                If myFieldName = "paradd" Then
                    newStudAdmForm(stdIndex).txtState.Text = ""
                    newStudAdmForm(stdIndex).txtState.Focus()
                ElseIf myFieldName = "paradd1" Then
                    newStudAdmForm(stdIndex).txtCountry.Text = ""
                    newStudAdmForm(stdIndex).txtCountry.Focus()
                ElseIf myFieldName = "remark" Then
                    newStudAdmForm(stdIndex).txtRemark.Text = ""
                    newStudAdmForm(stdIndex).txtRemark.Focus()
                End If
            ElseIf meLoadFrom.Name = "PersonalDirectoryCreateForm" Then
                PersonalDirectoryCreateForm.Enabled = True
                If myFieldName = "dsc" Then
                    PersonalDirectoryCreateForm.txtQuery1.Text = ""
                    PersonalDirectoryCreateForm.txtQuery1.Focus()
                ElseIf myFieldName = "post" Then
                    PersonalDirectoryCreateForm.txtPost.Text = ""
                    PersonalDirectoryCreateForm.txtPost.Focus()
                ElseIf myFieldName = "hpost" Then
                    PersonalDirectoryCreateForm.txtHPost.Text = ""
                    PersonalDirectoryCreateForm.txtHPost.Focus()
                ElseIf myFieldName = "city" Then
                    PersonalDirectoryCreateForm.txtCity.Text = ""
                    PersonalDirectoryCreateForm.txtCity.Focus()
                ElseIf myFieldName = "hcity" Then
                    PersonalDirectoryCreateForm.txtHCity.Text = ""
                    PersonalDirectoryCreateForm.txtHCity.Focus()
                ElseIf myFieldName = "state" Then
                    PersonalDirectoryCreateForm.txtState.Text = ""
                    PersonalDirectoryCreateForm.txtState.Focus()
                ElseIf myFieldName = "hstate" Then
                    PersonalDirectoryCreateForm.txtHState.Text = ""
                    PersonalDirectoryCreateForm.txtHState.Focus()
                ElseIf myFieldName = "country" Then
                    PersonalDirectoryCreateForm.txtCountry.Text = ""
                    PersonalDirectoryCreateForm.txtCountry.Focus()
                ElseIf myFieldName = "hcountry" Then
                    PersonalDirectoryCreateForm.txtHCountry.Text = ""
                    PersonalDirectoryCreateForm.txtHCountry.Focus()
                End If
            ElseIf meLoadFrom.Name = "PersonalDirectoryListForm" Then
                PersonalDirectoryListForm.Enabled = True
                If myFieldName = "post" Then
                    PersonalDirectoryListForm.myPostList = ""
                ElseIf myFieldName = "tehsil" Then
                    PersonalDirectoryListForm.myTehSilList = ""
                ElseIf myFieldName = "city" Then
                    PersonalDirectoryListForm.myCityList = ""
                ElseIf myFieldName = "state" Then
                    PersonalDirectoryListForm.myStateList = ""
                ElseIf myFieldName = "country" Then
                    PersonalDirectoryListForm.myCountryList = ""
                End If
                PersonalDirectoryListForm.Load_Members()
                PersonalDirectoryListForm.DGV.Focus()
            ElseIf meLoadFrom.Name = "employee_salary_data" Then
                If myFieldName = "desig" Then
                    employee_salary_data.Enabled = True
                    employee_salary_data.txtDesig.Text = ""
                    employee_salary_data.txtDesig.Focus()
                ElseIf myFieldName = "dept" Then
                    employee_salary_data.Enabled = True
                    employee_salary_data.txtDepart.Text = ""
                    employee_salary_data.txtDepart.Focus()
                End If
            ElseIf meLoadFrom.Name = "EmployeeMasterForm" Then
                If myFieldName = "desig" Then
                    EmployeeMasterForm.Enabled = True
                    EmployeeMasterForm.txtDesig.Text = ""
                    EmployeeMasterForm.txtDesig.Focus()
                ElseIf myFieldName = "dept" Then
                    EmployeeMasterForm.Enabled = True
                    EmployeeMasterForm.txtDepart.Text = ""
                    EmployeeMasterForm.txtDepart.Focus()
                End If
            ElseIf meLoadFrom.Name = "singleledgerform" Then
                newSingleLedgerDisplayForm(slIndex).Enabled = True
                ' Reloads only when a filter was actually set, which avoids a needless reload. In
                ' every case myGene1 ends up as an empty string.
                If newSingleLedgerDisplayForm(slIndex).myGene1 IsNot Nothing Then
                    If newSingleLedgerDisplayForm(slIndex).myGene1.Length > 0 Then
                        newSingleLedgerDisplayForm(slIndex).myGene1 = ""
                        newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                    Else
                        newSingleLedgerDisplayForm(slIndex).myGene1 = ""
                    End If
                Else
                    newSingleLedgerDisplayForm(slIndex).myGene1 = ""
                End If
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()

            ElseIf meLoadFrom.Name = "ComplainForm" Then
                If myFieldName = "complain" Then
                    ComplainForm.Enabled = True
                    ComplainForm.txtQuery1.Focus()
                ElseIf myFieldName = "remarkby" Then
                    ComplainForm.Enabled = True
                    ComplainForm.txtRemark.Focus()
                End If
            ElseIf meLoadFrom.Name = transactionform.Name Then
                newTranForm(TFindex).Enabled = True
                If myFieldName = "rem1" Then
                    newTranForm(TFindex).txtItemDetailRemark1.Focus()
                ElseIf myFieldName = "rem2" Then
                    newTranForm(TFindex).txtItemDetailRemark2.Focus()
                ElseIf myFieldName = "rem3" Then
                    newTranForm(TFindex).txtItemDetailRemark3.Focus()
                ElseIf myFieldName = "rem4" Then
                    newTranForm(TFindex).txtItemDetailRemark4.Focus()
                ElseIf myFieldName = "rem5" Then
                    newTranForm(TFindex).txtItemDetailRemark5.Focus()
                ElseIf myFieldName = "rem6" Then
                    newTranForm(TFindex).txtItemDetailRemark6.Focus()
                ElseIf myFieldName = "rem7" Then
                    newTranForm(TFindex).txtItemDetailRemark7.Focus()
                ElseIf myFieldName = "rem8" Then
                    newTranForm(TFindex).txtItemDetailRemark8.Focus()
                End If
            ElseIf meLoadFrom.Name = "EInvoiceForm" Then
                EInvoiceForm.Enabled = True
                EInvoiceForm.TxtDispatchFromName.Focus()
            End If
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        End If
        ' Leaves the grid's own handling of the key in place, such as row movement on Enter.
        e.Handled = False
    End Sub


    ''' <summary>
    ''' Keeps the search text in lblSearch and refilters dt after each character. In multiselect
    ''' mode it also handles the tick commands: '+' ticks, '-' unticks, Space toggles, '*' ticks all
    ''' and '/' unticks all. The cursor advances one row after '+', '-' and Space unless it is on
    ''' the last row.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' KeyPress carries characters only, so arrow, paging, Home, End and Delete keys never
        ' arrive here. The Keys values below are compared as plain numbers, so a typed character
        ' with the same code counts as that key, e.g. '%' is 37, the value of Keys.Left.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim TextLength As Short
        ' Enter (13) and Escape (27) never reach the search. In multiselect mode, '+', '-', '*',
        ' '/' and Space are also kept out, because they are commands there. In single-select mode
        ' those five characters are ordinary search text.
        If Not (KeyAscii = Asc("+") And meLoadAs = "multiselect") And Not (KeyAscii = Asc("-") And meLoadAs = "multiselect") And Not (KeyAscii = Asc("*") And meLoadAs = "multiselect") And Not (KeyAscii = Asc("/") And meLoadAs = "multiselect") And Not (KeyAscii = Keys.Space And meLoadAs = "multiselect") AndAlso Not KeyAscii = Keys.Enter And Not KeyAscii = Keys.Escape Then
            ' Backspace (8) removes the last search character and then falls through to the
            ' refilter below.
            If KeyAscii = Keys.Back Then
                TextLength = Len(lblSearch.Text)
                If TextLength > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, TextLength - 1)

            ElseIf Not KeyAscii = Keys.Escape And Not KeyAscii = Keys.Enter And Not KeyAscii = Keys.Left And Not KeyAscii = Keys.Menu And Not KeyAscii = Keys.RWin And Not KeyAscii = Keys.LWin And Not KeyAscii = Keys.End And Not KeyAscii = Keys.Home Then
                lblSearch.Text = lblSearch.Text & Chr(KeyAscii)
            End If

            If Not KeyAscii = Keys.Escape And Not KeyAscii = Keys.Enter And Not KeyAscii = Keys.Left And Not KeyAscii = Keys.Menu And Not KeyAscii = Keys.RWin And Not KeyAscii = Keys.LWin And Not KeyAscii = Keys.End And Not KeyAscii = Keys.Home Then

                ' The search text is upper-cased, then each '*' becomes '[*]' so it matches
                ' literally, then quotes are doubled. For example, typing o'k* gives the filter
                ' (city like '%O''K[*]%'). The match is on any substring of the field.
                Dim dv As New DataView(dt, "(" & myFieldName & " like '%" & Replace(Replace(UCase(lblSearch.Text), "*", "[*]"), "'", "''") & "%')", myFieldName, DataViewRowState.CurrentRows)
                ' Rebinding recreates the grid rows and loses the unbound ticks. The ticks are
                ' saved before the new view is bound and put back after, so they survive the
                ' search.
                If meLoadAs = "multiselect" Then SaveChecks()
                DGV.DataSource = dv
                If meLoadAs = "multiselect" Then RestoreChecks()
                ' When nothing matches, the message form is shown and the last character is
                ' dropped from lblSearch. The grid keeps the empty view until the next key
                ' refilters with the shortened text.
                If DGV.Rows.Count = 0 Then
                    ' The message form is given this form and the grid, so it knows where to send
                    ' focus when it closes.
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    TextLength = Len(lblSearch.Text)
                    If TextLength > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, TextLength - 1)
                End If
            End If
        End If
        If meLoadAs = "multiselect" Then
            If KeyAscii = Asc("+") Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = Asc("-") Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' A check cell that was never touched holds Nothing, which does not equal True. The
            ' first Space on such a row therefore ticks it.
            If KeyAscii = Keys.Space Then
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
            ' Ticks only the rows visible under the current search. Exit Sub ends processing,
            ' since nothing later applies to '*'.
            If KeyAscii = Asc("*") Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
                Exit Sub
            End If
            If KeyAscii = Asc("/") Then
                ' Unticks only the visible rows. Ticked rows hidden by the search stay in
                ' checkedRows, because SaveChecks only looks at visible rows.
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the first four columns of the current row in the info labels. Each read has its own
    ''' Try, so a missing column or no current row leaves that label unchanged. For newcompanyform
    ''' only the first label is filled.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            Me.lblInfo1.Text = DGV.Item(0, DGV.CurrentRow.Index).Value & String.Empty
        Catch ex As Exception
        End Try
        If meLoadFrom.Name <> newcompanyform.Name Then
            Try
                Me.lblInfo2.Text = DGV.Item(1, DGV.CurrentRow.Index).Value & String.Empty
            Catch ex As Exception
            End Try
            Try
                Me.lblInfo3.Text = DGV.Item(2, DGV.CurrentRow.Index).Value & String.Empty
            Catch ex As Exception
            End Try
            Try
                Me.lblInfo4.Text = DGV.Item(3, DGV.CurrentRow.Index).Value & String.Empty
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Wraps a value in single quotes and doubles any quotes inside it. For example, O'Neil becomes
    ''' 'O''Neil', and Nothing or DBNull becomes ''.
    ''' </summary>
    Private Function QuoteListItem(value As Object) As String
        Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Syncs checkedRows with the visible grid rows: ticked rows are added once and unticked rows
    ''' are removed. Rows are matched by their DataRow, which stays the same across views, while the
    ''' DataRowView changes with each rebinding.
    ''' </summary>
    Private Sub SaveChecks()
        For Each r As DataGridViewRow In DGV.Rows
            Dim drv As DataRowView = TryCast(r.DataBoundItem, DataRowView)
            ' Skips grid rows with no bound DataRowView, such as the empty new row.
            If drv Is Nothing Then Continue For
            ' An untouched cell holds Nothing, which fails this test, so the row goes to Remove.
            ' Remove does nothing when the row was never stored.
            If r.Cells("check").Value = True Then
                If Not checkedRows.Contains(drv.Row) Then checkedRows.Add(drv.Row)
            Else
                checkedRows.Remove(drv.Row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only sets ticks. The freshly bound rows start unticked, so rows not in checkedRows need no
    ''' change.
    ''' </summary>
    Private Sub RestoreChecks()
        For Each r As DataGridViewRow In DGV.Rows
            Dim drv As DataRowView = TryCast(r.DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso checkedRows.Contains(drv.Row) Then r.Cells("check").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Applies the same LIKE filter as DGV_KeyPress to dt, but does not save or restore ticks and
    ''' does not report an empty result.
    ''' </summary>
    Sub DirectSerch()
        X = Len(Trim(lblSearch.Text))
        Dim dv As New DataView(dt, "(" & myFieldName & " like '%" & Replace(Replace(UCase(lblSearch.Text), "*", "[*]"), "'", "''") & "%')", myFieldName, DataViewRowState.CurrentRows)
        DGV.DataSource = dv
    End Sub
    ''' <summary>
    ''' Builds CityList from the ticked values, or from the current row's value alone when nothing
    ''' is ticked. It then hands the list to the caller and closes this list. DoctorReportForm also
    ''' receives a table of the picked rows.
    ''' </summary>
    Private Sub selectStation()
        ' Rows ticked before a search that now hides them are shown and ticked again first.
        SaveChecks()
        ' Rebinding to the unfiltered view and restoring the ticks lets the loop below see every
        ' ticked row, including rows the search had hidden.
        If checkedRows.Count > 0 Then
            DGV.DataSource = New DataView(dt, "", myFieldName, DataViewRowState.CurrentRows)
            RestoreChecks()
        End If
        ' The columns are created as lname, city, id and Sname. Column lookup by name ignores case
        ' when the name is unique, so "sname" below reaches the Sname column.
        Dim DtDoctPat As New DataTable
        DtDoctPat.Columns.Add("lname")
        DtDoctPat.Columns.Add("city")
        DtDoctPat.Columns.Add("id")
        DtDoctPat.Columns.Add("Sname")
        ' The first row is always the fixed entry, and the ticked rows follow it in grid order.
        DtDoctPat.Rows.Add()
        With DtDoctPat.Rows(DtDoctPat.Rows.Count - 1)
            .Item("lname") = "SUSPENCE A/C"
            .Item("city") = ""
            .Item("id") = ""
            .Item("sname") = ""
        End With

        For ii = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", ii).Value = True Then
                ' Each ticked value is quoted and followed by a comma. For example, ticking A and
                ' B's gives 'A','B''s', before the trailing comma is trimmed below.
                CityList = CityList & QuoteListItem(DGV.Item(myFieldName, ii).Value) & ","
                ' For DoctorReportForm each ticked row also copies the "gene2" column, so dt must
                ' contain it.
                If meLoadFrom.Name = DoctorReportForm.Name Then
                    DtDoctPat.Rows.Add()
                    With DtDoctPat.Rows(DtDoctPat.Rows.Count - 1)
                        .Item("lname") = DGV.Item(myFieldName, ii).Value
                        .Item("city") = DGV.Item("gene2", ii).Value
                        .Item("id") = ""
                        .Item("sname") = DGV.Item(myFieldName, ii).Value
                    End With
                End If
            End If
        Next
        ' Removes the trailing comma, so 'A','B''s', becomes 'A','B''s'. With nothing ticked, the
        ' current row alone is quoted, so every caller gets at least one value.
        If CityList.Length > 0 Then
            CityList = Mid(CityList, 1, Len(CityList) - 1)
        Else
            CityList = QuoteListItem(DGV.Item(myFieldName, DGV.CurrentRow.Index).Value)
        End If

        ' List-style callers store the list in the filter string for that field and reload, so
        ' Escape later clears the same string.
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
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1

        ElseIf meLoadFrom.Name = "StudentListForm" Then
            newStudentListForm(stdlIndex).Enabled = True
            newStudentListForm(stdlIndex).myCityList = CityList
            newStudentListForm(stdlIndex).Load_Students()
            newStudentListForm(stdlIndex).DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1

        ElseIf meLoadFrom.Name = PersonalDirectoryListForm.Name Then
            PersonalDirectoryListForm.Enabled = True
            If myFieldName = "post" Then
                PersonalDirectoryListForm.myPostList = CityList
            ElseIf myFieldName = "tehsil" Then
                PersonalDirectoryListForm.myTehSilList = CityList
            ElseIf myFieldName = "city" Then
                PersonalDirectoryListForm.myCityList = CityList
            ElseIf myFieldName = "state" Then
                PersonalDirectoryListForm.myStateList = CityList
            ElseIf myFieldName = "country" Then
                PersonalDirectoryListForm.myCountryList = CityList
            End If
            PersonalDirectoryListForm.Load_Members()
            PersonalDirectoryListForm.DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1

        ElseIf meLoadFrom.Name = DoctorReportForm.Name Then
            ' The picked rows are assigned before either path below, so both the report and the
            ' group selection see them.
            DoctorReportForm.dtDoctPat = DtDoctPat
            ' For group-wise and product-wise reports a second pick list, ItemGroupListForm, is
            ' opened through ShadowForm2. If that list has no rows it is closed at once and the
            ' report form is re-enabled. Other report types run Do_Report straight away.
            If DoctorReportForm.myReportType = "groupwise" Or DoctorReportForm.myReportType = "productwise" Then
                ' ShadowForm2 is closed and shown again before ShadoAlign lays out the group list
                ' on it.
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
                DoctorReportForm.Do_Report()
            End If

            ' This list and its shadow close in both report paths, after the report or the group
            ' list has been started.
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        End If
    End Sub
End Class
