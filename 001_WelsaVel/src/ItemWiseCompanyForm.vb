' Shows every item that has a bill name in a grid next to its company name or its category name,
' and lets the user assign a new company or category to one item or to many. ItemList_grid builds
' the query from meLoadFor, meAsGroup and the item-index setting, then binds the result and adds
' an unbound check column. DGV_KeyDown opens a picker form for Enter, Insert and F9, and cycles
' the search column on F5. DGV_KeyPress builds a prefix search and ticks or clears check boxes.
' Update_GroupName and Update_CategaryName read myGroupCode, myGroupName and
' updateAllItemsRateInList, write the new code to each matching company database, then copy the
' name into the grid.
Imports System.Data.OleDb
Imports System.Drawing.Color

Public Class ItemWiseCompanyForm

    ''' <summary>
    ''' Holds the colours that AlignMe copies from the Window2 colour menu; they are used again for
    ''' the grid style and for highlighting search matches.
    ''' </summary>
    Dim myColor As New ColorMenuModule.Colors
    ''' <summary>
    ''' Nothing in this class assigns these. myGroupCodeList is pasted into an IN list when
    ''' meAsGroup is "yes", and the update methods write myGroupCode to the database and myGroupName
    ''' to the grid.
    ''' </summary>
    Public myGroupCodeList, myGroupCode, myGroupName As String
    ''' <summary>
    ''' The Load event sets this to "no" before the first grid load, so the group filter applies
    ''' only to a later ItemList_grid call made after it has been set to "yes".
    ''' </summary>
    Public meAsGroup As String
    ''' <summary>
    ''' "categary" or "company" selects the query, the titles and the picker that Enter and Insert
    ''' open. With any other value no SELECT is built, the fill raises an error, and the catch shows
    ''' it.
    ''' </summary>
    Public meLoadFor As String
    ''' <summary>
    ''' Name of the column that the typed search is compared against and that takes the current cell
    ''' after a load. F5 cycles it from billname to grpName to name and back to billname.
    ''' </summary>
    Dim myIndexOn As String
    ''' <summary>
    ''' Set to "no" by Enter, so only the current row is updated, and to "yes" by Insert, so every
    ''' checked row is updated. Both update methods read it.
    ''' </summary>
    Dim updateAllItemsRateInList As String = "no"

    Public Sub New()
        InitializeComponent()
        ' Makes the form a child of MainMdi, so it opens inside that window.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Starts playback once the SoundPlayer's asynchronous load has finished. There is no Handles
    ''' clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub wavPlayer_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim wavPlayer As System.Media.SoundPlayer
        wavPlayer = CType(sender, System.Media.SoundPlayer)
        wavPlayer.Play()

    End Sub

    Private Sub ItemWiseCompanyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' myIndexOn must be set before ItemList_grid, which selects the first row's cell by this
        ' column name. AlignMe must run first too, because the column widths are taken from the
        ' header label widths.
        myIndexOn = "billname"
        meAsGroup = "no"
        AlignMe()
        ItemList_grid()

        lblSearch.Text = ""
    End Sub
    ''' <summary>
    ''' Lays the form out to fill the main area and stacks the header, grid panel and footer. The
    ''' grid height is a whole number of 28-pixel rows.
    ''' </summary>
    Private Sub AlignMe()
        Dim r As Integer
        ' Loads the Window2 colours into the module's shared fields. The copies below keep them on
        ' this form.
        ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
        myColor.colorMybaseBack = ColorMenuModule.ColorFormBack
        myColor.colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        myColor.colorMybaseTextFore = ColorMenuModule.ColorTextFore
        myColor.colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV


        Me.BackColor = myColor.colorMybaseBack
        Me.Left = 0
        Me.Width = mainwidth
        Me.Top = 0
        Me.Height = mainheight2 - 1

        panelHeader.Top = lblTitle.Height - 1
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        ' Splits the width minus a 10-pixel margin on each side into two header halves. For
        ' example, a width of 1020 gives 500 each, with the item label at 10 and the company label
        ' at 510.
        lblItemName.Width = (Me.Width - 20) / 2
        lblCompanyName.Width = (Me.Width - 20) / 2

        lblItemName.Left = 10
        lblCompanyName.Left = lblItemName.Left + lblItemName.Width


        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height + 1

        panelDGV.Left = 0
        panelDGV.Width = Me.Width
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 1
        DGV.Left = 10
        DGV.Width = Me.Width - 20

        ' The "/" result is rounded to an Integer row count. For example, a panel 600 high gives
        ' (600-20)/28 = 20.71, so 21 rows, a grid height of 588 and a top offset of 6, which
        ' centres the grid.
        r = (panelDGV.Height - 20) / 28
        DGV.Height = r * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2

        ' A divider at the boundary between the two header labels, running from the header down to
        ' the footer.
        panelSplit.Left = lblCompanyName.Left
        panelSplit.Top = panelHeader.Top
        panelSplit.Height = panelFooter.Top - panelSplit.Top

    End Sub
    Public Sub ItemList_grid()
        ' Removes the columns from the previous load, including the unbound check column, so that
        ' each reload adds exactly one check column.
        DGV.Columns.Clear()
        DGV.Width = Me.Width - 10
        FormatDataGridView(DGV, StyleGrid.Regular, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 3)
        ' The alternating row colour is the form background darkened by 10 on each channel. For
        ' example, (240,240,230) becomes (230,230,220).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV.RowTemplate.Height = 28

        Dim myQuery As String = String.Empty

        ' Both queries use a LEFT JOIN, so items with no matching supportall row still appear,
        ' with an empty grpname. Category mode joins on gcode2 with 'CATEG', company mode on gcode
        ' with 'GROUP'. Only items whose billname is not empty are listed.
        If meLoadFor = "categary" Then
            lblTitle.Text = "ITEM WISE CATEGARY"
            myQuery = "select i.code,i.name,i.billname,s.sname AS grpname from items as i LEFT JOIN supportall as s on (s.code=i.gcode2 and s.sgcode='CATEG') where I.billname<>'' "
            lblCompanyName.Text = "CATEGARY NAME"
        ElseIf meLoadFor = "company" Then
            lblTitle.Text = "ITEM WISE COMPANY"
            myQuery = "select i.code,i.name,i.billname,s.sname AS grpname from items as i LEFT JOIN supportall as s ON(s.code=i.gcode and s.sgcode='GROUP') where I.billname<>'' "
            lblCompanyName.Text = "COMPANY NAME"

        End If
        ' In both modes the filter is on I.gcode, the company code, even when the grid shows
        ' categories.
        If meAsGroup = "yes" Then
            myQuery &= " and I.gcode in (" & myGroupCodeList & ") "
        End If
        ' An item-index setting of "C" sorts by name; any other value sorts by billname.
        If uset_ItemIndex = "C" Then
            myQuery &= " order by i.name "
        Else
            myQuery &= " order by i.billname"
        End If
        Dim mycon As New OleDb.OleDbConnection
        Try

            mycon.ConnectionString = connectionString
            mycon.Open()
            Dim da As New OleDb.OleDbDataAdapter(myQuery, mycon)
            Dim ds As New DataSet()
            da.Fill(ds, "items")
            mycon.Close()

            ' Clearing the DataSource first makes the grid regenerate its columns from the new
            ' table.
            DGV.DataSource = Nothing
            DGV.DataSource = ds.Tables("items")

            Dim r As Integer

            ' Every bound column is hidden first, then only the chosen ones are shown. The code
            ' column stays hidden but is still in the grid, so the update methods can read it.
            For r = 0 To DGV.Columns.Count - 1
                DGV.Columns(r).Visible = False
            Next
            r = 0

            Dim dgvCmb1 As New DataGridViewCheckBoxColumn
            dgvCmb1.Name = "check"

            DGV.Columns.Add(dgvCmb1)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = 30
            DGV.Columns("check").DisplayIndex = 0
            ' Unless Itmcode is "N", the name column is shown at 170 wide and billname is narrowed
            ' to the label width minus 200. With "N", name is hidden and billname takes the label
            ' width minus 30. r counts display positions after the check column at 0.
            If setupmodule.Setting.Itmcode <> "N" Then
                r += 1
                DGV.Columns("name").DisplayIndex = r
                DGV.Columns("name").Width = 170
                DGV.Columns("name").Visible = True
                DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                r += 1
                DGV.Columns("billname").DisplayIndex = r
                DGV.Columns("billname").Width = lblItemName.Width - 200
                DGV.Columns("billname").Visible = True
                ' With Deci = 2, this sets the format string to "0.00".
                DGV.Columns("billname").DefaultCellStyle.Format = Format(0, "0." & New String("0", setupmodule.Setting.Deci))
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Else
                DGV.Columns("name").Visible = False
                r += 1
                DGV.Columns("billname").DisplayIndex = r
                DGV.Columns("billname").Width = lblItemName.Width - 30
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            r += 1
            ' The column name differs in case from the grpname alias; DataGridView column lookups
            ' ignore case.
            DGV.Columns("grpName").DisplayIndex = r
            DGV.Columns("grpName").Width = lblCompanyName.Width
            DGV.Columns("grpName").Visible = True
            DGV.Columns("grpName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            mycon.Close()
        End Try

        DGV.Refresh()
        ' Puts the cursor on row 0 in the search column. It falls back to billname when that
        ' column is hidden, which happens for name when Itmcode is "N".
        If DGV.RowCount > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells(If(DGV.Columns(myIndexOn).Visible, myIndexOn, "billname"))
            DGV_SelectionChanged(DGV, New System.EventArgs())
        End If
        ' lblCount shows how many rows the grid holds after the load.
        lblCount.Text = DGV.Rows.Count
    End Sub

    ''' <summary>
    ''' Escape leaves the form. Enter reassigns the current row and Insert reassigns every checked
    ''' row, each through a picker opened over this form. F5 changes the search column and F9 opens
    ''' the group picker in "selectgroup" mode.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Enter Then

            ' The flag must be set before the picker opens, because the update method reads it
            ' afterwards.
            updateAllItemsRateInList = "no"
            ' This form stays disabled while the picker is open. It is re-enabled here only when
            ' the picker has no rows to offer.
            Me.Enabled = False
            If meLoadFor = "company" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = Me.Name
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    Me.Enabled = True
                    DGV.Focus()
                End If
            ElseIf meLoadFor = "categary" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                categaryListForm.meLoadAs = Me.Name
                ShadowForm2.ShadoAlign(categaryListForm)
                If categaryListForm.DGV.Rows.Count > 0 Then
                    categaryListForm.DGV.Focus()
                Else
                    categaryListForm.Close()
                    Me.Enabled = True

                End If
            End If
            ' Marks Enter as handled so the grid does not act on it as well. The Insert branch
            ' does not do this.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Insert Then

            updateAllItemsRateInList = "yes"
            Me.Enabled = False
            If meLoadFor = "company" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = Me.Name
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    Me.Enabled = True
                    DGV.Focus()
                End If
            ElseIf meLoadFor = "categary" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                categaryListForm.meLoadAs = Me.Name
                ShadowForm2.ShadoAlign(categaryListForm)
                If categaryListForm.DGV.Rows.Count > 0 Then
                    categaryListForm.DGV.Focus()
                Else
                    categaryListForm.Close()
                    Me.Enabled = True
                End If
            End If

        ElseIf e.KeyCode = Keys.F5 Then
            ' Each press moves the search to the next column and rebuilds the grid, which resets
            ' the cursor to the new column. Label4 names the column now being searched.
            If myIndexOn = "name" Then
                Label4.Text = "Find Name:<"
                myIndexOn = "billname"
                ItemList_grid()
            ElseIf myIndexOn = "billname" Then
                Label4.Text = "Find Comp:<"
                myIndexOn = "grpName"
                ItemList_grid()
            Else
                Label4.Text = "Find Code:<"
                myIndexOn = "name"
                ItemList_grid()

            End If
            ' Any partial search text belongs to the old column, so it is cleared.
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F9 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ' The picker is told "selectgroup" instead of this form's name, so it opens in a
            ' different mode from Enter and Insert.
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        End If

    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' The typed character is handled as its character code so the cases below can sort it.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(KeyAscii, sender, Me)
        ' Space on an empty search, '*', '-', '+', '/' and code 16 are left out of the search text
        ' and keep their code for the check-box actions below. Enter and Escape are set to 0, so
        ' they are marked handled.
        If (lblSearch.Text.Trim.Length = 0 And KeyAscii = 32) Or KeyAscii = 42 Or KeyAscii = 45 Or KeyAscii = 43 Or KeyAscii = 47 Or KeyAscii = 16 Then
        ElseIf KeyAscii = 13 Or KeyAscii = 27 Then
            KeyAscii = 0
        Else
            ' Backspace removes the last search character and code 18 is ignored. Any other
            ' character is upper-cased and appended.
            If KeyAscii = 8 Then
                Dim lent As Integer = Len(lblSearch.Text)
                If lent > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, lent - 1)
            ElseIf KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 18 Then
            Else
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If
            ' Resets the colour of every row that no longer matches the search text. Rows that
            ' still match keep their highlight.
            For k As Integer = 0 To DGV.Rows.Count - 1
                X = Len(Trim(lblSearch.Text))
                If Not (Strings.Left(Convert.ToString(DGV.Item(myIndexOn, k).Value), X) = Trim(lblSearch.Text) And X > 0) Then DGV.Rows(k).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
            Next

            If KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 18 Then
            Else


                ' col records whether the first match has been found. The first match becomes the
                ' selected current row and is scrolled to three rows below the top of the grid, so
                ' a match at row 10 shows row 7 first and rows 0 to 3 scroll to 0. Every matching
                ' row is highlighted. For example, "AB" against ABC, ABD and XYZ selects ABC and
                ' highlights ABC and ABD.
                Dim col As Integer = 0
                X = Len(Trim(lblSearch.Text))
                For i As Integer = 0 To DGV.Rows.Count - 1
                    If Strings.Left(Convert.ToString(DGV.Item(myIndexOn, i).Value), X) = Trim(lblSearch.Text) And col = 0 Then
                        DGV.Rows(i).Selected = True
                        DGV.CurrentCell = DGV.Rows(i).Cells(If(DGV.Columns(myIndexOn).Visible, myIndexOn, "billname"))
                        DGV.FirstDisplayedScrollingRowIndex = IIf((i > 3), i - 3, 0)
                        If X > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                        col = 1
                    End If
                    If Strings.Left(Convert.ToString(DGV.Item(myIndexOn, i).Value), X) = Trim(lblSearch.Text) And X > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                Next
                ' When nothing matches, the user is warned and the last typed character is
                ' dropped, so the search goes back to the longest prefix that matched.
                If col <> 1 And X > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    Dim lent1 As Integer = Len(lblSearch.Text)
                    If lent1 > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, lent1 - 1)
                End If
            End If
            ' A search keystroke is marked as handled, and the check-box actions below skip it.
            KeyAscii = 0
        End If

        ' '+' ticks the current row and '-' clears it. Space toggles it, and reaches here only
        ' when the search text is empty. Each of these then moves to the next row's check cell,
        ' except on the last row.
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
        If KeyAscii = 32 Then
            ' A check cell that has never been set holds Nothing, which does not compare equal to
            ' True, so it counts as unticked.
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
        ' '*' ticks every row and '/' clears every row.
        If KeyAscii = 42 Then
            For k As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(k).Cells("check").Value = True
            Next
        ElseIf KeyAscii = 47 Then
            For k As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(k).Cells("check").Value = False
            Next
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
    End Sub

    ''' <summary>
    ''' Writes myGroupCode into gcode, and sets syncs to 'N', for the selected items in each
    ''' matching company database. It then copies myGroupName into the grid. Any error is shown in a
    ''' message box and the grid is left unchanged.
    ''' </summary>
    Public Sub Update_GroupName()
        Dim con As New OleDb.OleDbConnection
        Try
            Dim cmdUpdate As New OleDb.OleDbCommand
            Dim whereclause As String = String.Empty
            ' With a common database, every CompDt row for the current financial year and that
            ' type is updated. Otherwise only the current company's row is used.
            If commonDatabase = True Then
                whereclause = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
            Else
                whereclause = "id='" & compid & "' and type='ZZZZZYYYY'"
            End If

            Dim drarr() As DataRow = CompDt.Select(whereclause)
            Dim dr As DataRow

            For Each dr In drarr
                Dim strcon As String = String.Empty
                If DataFrom = "server" Then
                    ' Each target database is reached by swapping the current company id in the
                    ' connection string for the row's id. The separator is "_" for the server and
                    ' "-" otherwise.
                    strcon = Replace(connectionString, "hms_" & compid, "hms_" & dr("id"))
                Else
                    strcon = Replace(connectionString, "hms-" & compid, "hms-" & dr("id"))
                End If
                con = New OleDb.OleDbConnection
                con.ConnectionString = strcon
                con.Open()

                ' The current row's code is used by default. In Insert mode the list is rebuilt as
                ' "0" followed by each checked code, so codes 12 and 40 give "0,12,40". The
                ' leading 0 keeps the IN list valid when nothing is checked.
                Dim str As String = DGV.Item("code", DGV.CurrentRow.Index).Value
                If updateAllItemsRateInList = "yes" Then
                    str = "0"
                    For Each row As DataGridViewRow In DGV.Rows
                        If row.Cells("check").Value = True Then
                            str &= "," & row.Cells("code").Value
                        End If
                    Next

                End If
                cmdUpdate = New OleDb.OleDbCommand With {
                    .Connection = con,
                    .CommandText = "update items set syncs='N',gcode=? where code in (" & str & ")"
                }
                ' OleDb binds "?" placeholders by position, so the parameter name has no effect.
                cmdUpdate.Parameters.AddWithValue("@gcode", myGroupCode)
                cmdUpdate.ExecuteNonQuery()

                con.Close()
            Next

            ' The grid changes only after every database has been updated. In Insert mode the name
            ' goes to every checked row, otherwise to the current row only.
            If updateAllItemsRateInList = "yes" Then
                For Each row As DataGridViewRow In DGV.Rows
                    If row.Cells("check").Value = True Then
                        row.Cells("grpname").Value = myGroupName
                    End If
                Next
            Else
                DGV.Item("grpName", DGV.CurrentRow.Index).Value = myGroupName
            End If

            ' Moves down one row so the next item can be reassigned; on the last row the cursor
            ' stays where it is.
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("billname")
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Update_GroupName but writes gcode2. This method catches nothing, so a failed open
    ''' or update reaches the caller. Databases already updated keep the change, and the grid is
    ''' left as it was.
    ''' </summary>
    Public Sub Update_CategaryName()
        ' Unlike Update_GroupName, the Try here covers only the work on one open connection, so
        ' each opened connection is closed before the next database is tried.
        Dim con As New OleDb.OleDbConnection
        Dim cmdUpdate As New OleDb.OleDbCommand
        Dim whereclause As String = String.Empty
        If commonDatabase = True Then
            whereclause = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            whereclause = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If

        Dim drarr() As DataRow = CompDt.Select(whereclause)

        Dim dr As DataRow

        For Each dr In drarr
            Dim strcon As String = String.Empty
            If DataFrom = "server" Then
                strcon = Replace(connectionString, "hms_" & compid, "hms_" & dr("id"))
            Else
                strcon = Replace(connectionString, "hms-" & compid, "hms-" & dr("id"))
            End If
            con = New OleDb.OleDbConnection
            con.ConnectionString = strcon
            con.Open()
            Try

            ' The item list is built the same way as in Update_GroupName: the current code, or "0"
            ' followed by the checked codes.
            Dim str As String = DGV.Item("code", DGV.CurrentRow.Index).Value
            If updateAllItemsRateInList = "yes" Then
                str = "0"
                For Each row As DataGridViewRow In DGV.Rows
                    If row.Cells("check").Value = True Then
                        str &= "," & row.Cells("code").Value
                    End If
                Next

            End If
            cmdUpdate = New OleDb.OleDbCommand With {
                .Connection = con,
                .CommandText = "update items set syncs='N',gcode2=? where code in (" & str & ")"
            }
            ' The value is bound by position to gcode2, the category code that the category query
            ' joins on.
            cmdUpdate.Parameters.AddWithValue("@gcode2", myGroupCode)
            cmdUpdate.ExecuteNonQuery()

            Finally
                con.Close()
            End Try
        Next

        ' Category names also go into the grpname column, which holds the category in this mode.
        If updateAllItemsRateInList = "yes" Then
            For Each row As DataGridViewRow In DGV.Rows
                If row.Cells("check").Value = True Then
                    row.Cells("grpname").Value = myGroupName
                End If
            Next
        Else
            DGV.Item("grpName", DGV.CurrentRow.Index).Value = myGroupName
        End If

        ' Moves to the next row's billname cell; on the last row the cursor stays where it is.
        If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
            DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("billname")
        End If
    End Sub
End Class
