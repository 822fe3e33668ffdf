' Maintains a master list of diagnostic tests kept in an OLE DB table, each tied to a testCat
' category through its lid column and owning detail rows in testMstSub that share the test's id.
' On load the form sets the table and name column, lays out its panels and fills the grid; every
' selection change copies the current row into the detail boxes and reloads the sub-test grid. Add
' and Edit unlock the detail panel and record the mode in meAdd_Edit, which Add_Lab reads to
' choose insert or update. Save, or Enter in the days box, runs Add_Lab, refills the grid and
' relocks the panel.
Imports System.Data.OleDb
Public Class DiagnosisTestMasterForm

    Public meLoadAs As String
    ''' <summary>
    ''' Set to "testMst" on load and spliced into every select, insert, update and delete on the
    ''' master table, so it must be assigned before fill_DGV or Add_Lab run.
    ''' </summary>
    Public myTableName As String
    ''' <summary>
    ''' Name column of the master table, used both for the duplicate-name check and as the name
    ''' column written on insert and update.
    ''' </summary>
    Public myFieldName As String
    ''' <summary>
    ''' Category id written to the lid column on save; loaded from the selected row, zeroed by Add,
    ''' and public so code outside this form can set it.
    ''' </summary>
    Public myLabId As Double

    ''' <summary>
    ''' Id of the current test; set from the selected row, replaced by the next free id in add mode,
    ''' and used as the key for the testMstSub rows.
    ''' </summary>
    Private myId As Double
    Private myDepaCode As Double
    Private myNatuCode As Double
    Private mySpeCode As Double

    ''' <summary>
    ''' Holds "add" or "edit"; Add_Lab inserts only when it equals "add" and otherwise updates the
    ''' grid's current row.
    ''' </summary>
    Private meAdd_Edit As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Clears every text box in the detail panel, then seeds defaults; setting txtSubCat to "YES"
    ''' fires its TextChanged handler, which enables GroupBox1.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        ' A new test saved without picking a category is written with lid 0.
        myLabId = 0
        panelDetail.Enabled = True
        For Each ctrl In panelDetail.Controls
            If TypeOf (ctrl) Is TextBox Then
                ctrl.text = ""
            End If
        Next
        txtSubCat.Text = "YES"
        txtUnit.Text = "-"
        txtRate.Text = "0.00"
        txtRateEdit.Text = "YES"
        txtDisc.Text = "YES"
        txtColHead.Text = "YES"
        ' Emptied so sub-test rows of the previously selected test are not inserted under the new
        ' id.
        DGV_TEST.Rows.Clear()
        txtTestName.Focus()
        ' With the main grid disabled no SelectionChanged can overwrite the values being typed.
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Edits start from the values SelectionChanged already loaded; the row updated later is the
    ''' main grid's current row.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtTestName.Focus()
    End Sub
    ''' <summary>
    ''' A test is deleted only when no sublabmst row has lid equal to its id; then the master row
    ''' and all its testMstSub rows go, and the grid is refilled. The connection is closed in
    ''' Finally even if a command throws.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim consDt As DataTable
        Dim sql As String = String.Empty
        Dim con1 As New OleDbConnection
        con1.ConnectionString = CompanyModule.connectionString
        con1.Open()
        Try

        sql = "select lid from sublabmst WHERE lid=" & DGV.Item("id", DGV.CurrentRow.Index).Value
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, con1)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        Dim cmd As OleDbCommand
        If ds.Tables("cons").Rows.Count = 0 Then
            cmd = New OleDb.OleDbCommand
            cmd.Connection = con1
            cmd.CommandText = "delete from " & myTableName & " where id=" & DGV.Item("id", DGV.CurrentRow.Index).Value

            cmd.ExecuteNonQuery()
            ' Sub-test rows are keyed by the same id as the master row, so this removes all of
            ' them.
            cmd.CommandText = "delete from testMstSub where id=" & DGV.Item("id", DGV.CurrentRow.Index).Value
            cmd.ExecuteNonQuery()
            ' fill_DGV opens its own connection; this one stays open until Finally.
            fill_DGV()

        Else
            MsgBox(DGV.Item("lname", DGV.CurrentRow.Index).Value & " is Used in Consultant Master")
            DGV.Focus()
        End If
        Finally
            con1.Close()
        End Try
    End Sub
    ''' <summary>
    ''' An empty name skips Add_Lab entirely; both branches restore the same browse state as Enter
    ''' in the days box.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txtTestName.Text.Length > 0 Then
            Add_Lab()
            ' fill_DGV moves the current cell to the last row, so after saving the selection lands
            ' on the alphabetically last test rather than the one just saved.
            fill_DGV()
            panelDetail.Enabled = False
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
            btnSave.Enabled = False
        Else
            MsgBox("Name Blank Not Allowed")
            panelDetail.Enabled = False
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
            btnSave.Enabled = False
        End If


    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Table and field names are set before fill_DGV, which needs them through Add_Lab and the
    ''' delete path.
    ''' </summary>
    Private Sub DiagnosisTestMasterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        myTableName = "testMst"
        myFieldName = "Lname"
        AlignMe()
        fill_DGV()
    End Sub

    ''' <summary>
    ''' Sizes the form to the main area given by mainwidth and mainheight2 and centres each panel
    ''' horizontally. panelDetail is placed 5 px below panelButton's current position and
    ''' panelButton is then placed 5 px above panelDetail, e.g. Top 400 and Height 50 give
    ''' panelDetail.Top 455 and panelButton.Top back at 400.
    ''' </summary>
    Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        For Each ctrl In panelDetail.Controls
            If TypeOf (ctrl) Is TextBox Then
                ctrl.text = ""
            End If
        Next

        ' The Double quotient is rounded on assignment; a width gap of 399 gives 199.5, which
        ' rounds to 200.
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5

        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelDetail.Top - panelButton.Height - 5

        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        ' The grid panel fills the space from under the title down to the button panel.
        panelGrid.Height = panelButton.Top - panelGrid.Top

        panelDetail.Enabled = False
        btnSave.Enabled = False
    End Sub
    ''' <summary>
    ''' Rebuilds the main grid from scratch on each call: styling, a fresh query, column setup, then
    ''' selection of the last row.
    ''' </summary>
    Sub fill_DGV()
        DGV.Columns.Clear()

        FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New",
            Color.Blue, Color.DarkGreen, Color.White, 6)


        ' Alternate rows are 10 units darker per channel than the form's BackColor, e.g.
        ' (200,220,240) becomes (190,210,230); RGB packs the channels into an OLE colour that
        ' FromOle unpacks.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10,
            BackColor.G - 10, BackColor.B - 10))
        DGV.ColumnHeadersVisible = True

        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With

        Dim consDt As DataTable
        Dim sql As String = String.Empty
        Dim con1 As New OleDbConnection
        con1.ConnectionString = CompanyModule.connectionString
        con1.Open()
        ' The implicit join keeps only tests whose lid matches a testCat id, so a test saved with
        ' lid 0 and no category 0 is not listed.
        sql = "select t.*,l.lname AS sname from testMst as t,testCat as l where l.id=t.lid order by T.lname"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, con1)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        ' The filled DataTable is disconnected, so the connection can close before binding.
        con1.Close()

        DGV.DataSource = ds.Tables("cons")

        ' Every column is hidden first, then only the name and category columns are shown, each
        ' taking half the grid width.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False

        Next

        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = 0
        DGV.Columns("lname").Width = (DGV.Width / 2)
        DGV.Columns("lname").HeaderText = "Test Name"

        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").DisplayIndex = 1
        DGV.Columns("sname").Width = (DGV.Width / 2)
        DGV.Columns("sname").HeaderText = "Categary Name"


        DGV.Refresh()

        ' Choosing the last row makes it the current row that the detail boxes and Delete work on.
        If DGV.RowCount > 0 Then
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")

        End If

        ' Called directly so the detail boxes and sub-test grid follow the row just selected.
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, any failing line (no current row, or a DBNull value
    ''' assigned to Text) is skipped and that box keeps its old text while the rest still load.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        On Error Resume Next
        myId = DGV.Item("id", DGV.CurrentRow.Index).Value
        txtTestName.Text = DGV.Item("Lname", DGV.CurrentRow.Index).Value
        txtCatName.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
        txtSubCat.Text = DGV.Item("subcat", DGV.CurrentRow.Index).Value
        txtUnit.Text = DGV.Item("Unit", DGV.CurrentRow.Index).Value
        ' Val then Format normalise the rate, so "125.5" shows as "125.50" and non-numeric text
        ' shows as "0.00".
        txtRate.Text = Format(Val(DGV.Item("rate", DGV.CurrentRow.Index).Value), "0.00")
        txtRateEdit.Text = DGV.Item("rateEdit", DGV.CurrentRow.Index).Value
        txtDisc.Text = DGV.Item("disc", DGV.CurrentRow.Index).Value
        txtColHead.Text = DGV.Item("colhead", DGV.CurrentRow.Index).Value
        txtPRn.Text = DGV.Item("prn", DGV.CurrentRow.Index).Value
        txtDays.Text = DGV.Item("days", DGV.CurrentRow.Index).Value

        myLabId = DGV.Item("lid", DGV.CurrentRow.Index).Value


        Dim con1 As New OleDbConnection
        con1.ConnectionString = CompanyModule.connectionString
        con1.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con1

        ' Uses myId from above; if that line failed, the previous test's sub-rows are loaded.
        cmd.CommandText = "select * from testMstSub where id=" & myId
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        con1.Close()

        DGV_TEST.Rows.Clear()
        For Each row As DataRow In dt.Rows
            DGV_TEST.Rows.Add()
            ' Rows.Count - 2 targets the row just added on the assumption that the grid's new-row
            ' placeholder is its last row.
            With DGV_TEST.Rows(DGV_TEST.Rows.Count - 2)
                ' Mapping is srno from lid, rangFrom from rate, rangTo from days; Add_Lab writes
                ' the cells back with the same mapping.
                .Cells("srno").Value = row("lid")
                .Cells("tname").Value = row("lname")
                .Cells("Unit").Value = row("unit")
                .Cells("rangFrom").Value = row("rate")
                ' Concatenating String.Empty turns a DBNull days value into "".
                .Cells("rangTo").Value = row("days") & String.Empty

            End With
        Next
    End Sub

    ''' <summary>
    ''' Highlights the box that has focus; the Leave handler below restores the normal colours.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtUnit.Enter, txtTestName.Enter, txtSubCat.Enter, txtRateEdit.Enter, txtRate.Enter, txtPRn.Enter, txtDisc.Enter, txtDays.Enter, txtColHead.Enter, txtCatName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtUnit.Leave, txtTestName.Leave, txtSubCat.Leave, txtRateEdit.Leave, txtRate.Leave, txtPRn.Leave, txtDisc.Leave, txtDays.Leave, txtColHead.Leave, txtCatName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    ''' <summary>
    ''' Escape in any detail box closes the form without saving.
    ''' </summary>
    Private Sub txtLab_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnit.KeyPress, txtTestName.KeyPress, txtSubCat.KeyPress, txtRateEdit.KeyPress, txtRate.KeyPress, txtPRn.KeyPress, txtDisc.KeyPress, txtDays.KeyPress, txtColHead.KeyPress, txtCatName.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub

    Private Sub txtLabName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTestName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCatName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter and Up move between boxes; any other key disables this form and opens a selection list
    ''' over testCat names, with focus returned to txtCatName. sltIndex and IndexShadow are shared
    ''' counters indexing the arrays of open popups and their shadow forms.
    ''' </summary>
    Private Sub txtSpeciality_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCatName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSubCat.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtTestName.Focus()

        Else
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "lname"
            newSelectionListForm(sltIndex).myTableName = "testCat"
            newSelectionListForm(sltIndex).myGroupBy = "no"
            newSelectionListForm(sltIndex).meFocusTo = txtCatName
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT SPECIALITY"

            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Marks the key handled so the keystroke that opened the list does not reach the box.
            e.Handled = True

        End If
    End Sub
    Private Sub txtSubCat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSubCat.KeyDown
        ' Called on every key, before the Enter or Up focus move is applied.
        ChangeTextForAll(Me, e.KeyCode, txtSubCat, "YES,NO")
        If e.KeyCode = Keys.Enter Then
            txtUnit.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtCatName.Focus()

        End If

    End Sub
    Private Sub txtUnit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnit.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRate.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtSubCat.Focus()

        End If

    End Sub

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRateEdit.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtUnit.Focus()

        End If

    End Sub
    Private Sub txtRateEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRateEdit.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtRateEdit, "YES,NO")
        If e.KeyCode = Keys.Enter Then
            txtDisc.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtRate.Focus()

        End If

    End Sub

    Private Sub txtDisc_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDisc.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtDisc, "YES,NO")
        If e.KeyCode = Keys.Enter Then
            txtColHead.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtRateEdit.Focus()

        End If

    End Sub
    Private Sub txtColHead_KeyDown(sender As Object, e As KeyEventArgs) Handles txtColHead.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtColHead, "YES,NO")
        If e.KeyCode = Keys.Enter Then
            txtPRn.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtDisc.Focus()

        End If

    End Sub

    Private Sub txtPrn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPRn.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDays.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtColHead.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The days box is the last field, so Enter here saves exactly as btnSave does.
    ''' </summary>
    Private Sub txtDays_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDays.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtTestName.Text.Length > 0 Then
                Add_Lab()
                fill_DGV()
                panelDetail.Enabled = False
                btnAdd.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True
                DGV.Enabled = True
                DGV.Focus()
                btnSave.Enabled = False
            Else
                MsgBox("Name Blank Not Allowed")
                panelDetail.Enabled = False
                btnAdd.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True
                DGV.Enabled = True
                DGV.Focus()
                btnSave.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the detail panel to the database on one connection closed in Finally. In add mode it
    ''' rejects a duplicate name, takes the next id, inserts the master row and then one testMstSub
    ''' row per filled grid row. In edit mode it rejects a name held by another id, updates the
    ''' master row, deletes all its sub-rows and reinserts them from the grid.
    ''' </summary>
    Sub Add_Lab()
        Dim consDt As DataTable
        Dim sql As String = String.Empty
        ' Edit needs a current grid row for its id; add mode does not.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub
        Dim con1 As New OleDbConnection
        con1.ConnectionString = CompanyModule.connectionString
        con1.Open()
        Try

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim ds As DataSet

        If meAdd_Edit = "add" Then


            sql = "select id from " & myTableName & " WHERE " & myFieldName & "=?"
            da = New OleDbDataAdapter(sql, con1)
            da.SelectCommand.Parameters.AddWithValue("@lname", txtTestName.Text)
            ds = New DataSet
            da.Fill(ds, "cons")

            If ds.Tables("cons").Rows.Count = 0 Then


                ' The next id is the highest id plus one, e.g. 41 gives 42; an empty table starts
                ' at 1.
                sql = "select top 1 id from " & myTableName & " order by id DESC"
                da = New OleDbDataAdapter(sql, con1)
                ds = New DataSet
                da.Fill(ds, "cons")

                If ds.Tables("cons").Rows.Count > 0 Then
                    myId = Val(ds.Tables("cons").Rows(0).Item("id").ToString) + 1
                Else
                    myId = 1
                End If

                ' OLE DB binds ? placeholders by position, not by name, so the AddWithValue calls
                ' must follow the column order listed here.
                sql = "insert into " & myTableName & "([id] ,edate ," & myFieldName & ",lid,subCat,unit,rate,rateedit,disc,colhead,prn,days,ceby,cebd) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd = New OleDbCommand
                cmd.Connection = con1
                cmd.CommandText = sql

                cmd.Parameters.AddWithValue("@id", myId)
                cmd.Parameters.AddWithValue("@edate", Today.Date)
                cmd.Parameters.AddWithValue("@lname", txtTestName.Text)
                cmd.Parameters.AddWithValue("@lid", myLabId)
                cmd.Parameters.AddWithValue("@subCat", txtSubCat.Text)
                cmd.Parameters.AddWithValue("@unit", txtUnit.Text)
                ' Rate is passed as the raw text while prn and days go through Val, so "abc" in
                ' days is stored as 0.
                cmd.Parameters.AddWithValue("@rate", txtRate.Text)
                cmd.Parameters.AddWithValue("@rateedit", txtRateEdit.Text)
                cmd.Parameters.AddWithValue("@disc", txtDisc.Text)
                cmd.Parameters.AddWithValue("@colhead", txtColHead.Text)
                cmd.Parameters.AddWithValue("@prn", Val(txtPRn.Text))
                cmd.Parameters.AddWithValue("@days", Val(txtDays.Text))
                ' By position, the encrypted user name lands in ceby and the encrypted date in
                ' cebd.
                cmd.Parameters.AddWithValue("@cebd", EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@ceby", EncryptData(Now.Date))
                cmd.ExecuteNonQuery()
                For Each row As DataGridViewRow In DGV_TEST.Rows


                    ' Only rows with both srno and tname filled are saved; the empty placeholder
                    ' row has Nothing in both and is skipped.
                    If (row.Cells("srno").Value IsNot Nothing And row.Cells("tname").Value IsNot Nothing) AndAlso (row.Cells("srno").Value.ToString.Length > 0 And row.Cells("tname").Value.ToString.Length > 0) Then
                        sql = "insert into testmstSub([id] ,lid,lname,unit,rate,days) values(?,?,?,?,?,?)"

                        cmd = New OleDbCommand
                        cmd.Connection = con1
                        cmd.CommandText = sql

                        cmd.Parameters.AddWithValue("@id", myId)
                        cmd.Parameters.AddWithValue("@lid", row.Cells("srno").Value)
                        cmd.Parameters.AddWithValue("@lname", row.Cells("tname").Value)
                        cmd.Parameters.AddWithValue("@unit", row.Cells("Unit").Value)
                        cmd.Parameters.AddWithValue("@rate", Val(row.Cells("rangFrom").Value))
                        cmd.Parameters.AddWithValue("@days", Val(row.Cells("rangTo").Value))
                        cmd.ExecuteNonQuery()
                    End If
                Next
            Else
                ' On a duplicate nothing is written and the name box is cleared.
                MsgBox(txtTestName.Text & " Allready Exist")
                txtTestName.Text = ""
            End If

        Else

            ' Excluding the row's own id lets a test keep its current name when edited.
            sql = "select id from " & myTableName & " WHERE " & myFieldName & "=? and id<>" & DGV.Item("id", DGV.CurrentRow.Index).Value
            da = New OleDbDataAdapter(sql, con1)
            da.SelectCommand.Parameters.AddWithValue("@lname", txtTestName.Text)
            ds = New DataSet
            da.Fill(ds, "cons")

            If ds.Tables("cons").Rows.Count = 0 Then

                ' The master row is chosen by the grid's current id while the sub-rows below use
                ' myId; the two match because the grid is disabled during editing, so the
                ' selection cannot change.
                sql = "update " & myTableName & " set " & myFieldName & "=?,lid=?,subcat=?,unit=?,rate=?,rateEdit=?,disc=?,colHead=?,prn=?,days=?,cmby=?,cmbd=?  where id=" & DGV.Item("id", DGV.CurrentRow.Index).Value

                cmd = New OleDbCommand
                cmd.Connection = con1
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@lname", txtTestName.Text)
                cmd.Parameters.AddWithValue("@lid", myLabId)
                cmd.Parameters.AddWithValue("@subCat", txtSubCat.Text)
                cmd.Parameters.AddWithValue("@unit", txtUnit.Text)
                cmd.Parameters.AddWithValue("@rate", txtRate.Text)
                cmd.Parameters.AddWithValue("@rateedit", txtRateEdit.Text)
                cmd.Parameters.AddWithValue("@disc", txtDisc.Text)
                cmd.Parameters.AddWithValue("@colhead", txtColHead.Text)
                cmd.Parameters.AddWithValue("@prn", Val(txtPRn.Text))
                cmd.Parameters.AddWithValue("@days", Val(txtDays.Text))
                cmd.Parameters.AddWithValue("@cebd", EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@ceby", EncryptData(Now.Date))

                cmd.ExecuteNonQuery()

                cmd = New OleDbCommand
                cmd.Connection = con1
                ' Sub-rows are replaced wholesale rather than merged, so rows removed from
                ' DGV_TEST disappear from testMstSub.
                cmd.CommandText = "delete from testMstSub where id=" & myId
                cmd.ExecuteNonQuery()

                For Each row As DataGridViewRow In DGV_TEST.Rows
                    If (row.Cells("srno").Value IsNot Nothing And row.Cells("tname").Value IsNot Nothing) AndAlso (row.Cells("srno").Value.ToString.Length > 0 And row.Cells("tname").Value.ToString.Length > 0) Then
                        sql = "insert into testmstSub([id] ,lid,lname,unit,rate,days) values(?,?,?,?,?,?)"

                        cmd = New OleDbCommand
                        cmd.Connection = con1
                        cmd.CommandText = sql
                        cmd.Parameters.AddWithValue("@id", myId)
                        cmd.Parameters.AddWithValue("@lid", row.Cells("srno").Value)
                        cmd.Parameters.AddWithValue("@lname", row.Cells("tname").Value)
                        cmd.Parameters.AddWithValue("@unit", row.Cells("Unit").Value)
                        cmd.Parameters.AddWithValue("@rate", Val(row.Cells("rangFrom").Value))
                        cmd.Parameters.AddWithValue("@days", Val(row.Cells("rangTo").Value))
                        cmd.ExecuteNonQuery()
                    End If
                Next

            Else
                MsgBox(txtTestName.Text & " Allready Exist")
                txtTestName.Text = ""
            End If
        End If

        Finally
            con1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The comparison is case-sensitive, so only exactly "YES" enables GroupBox1.
    ''' </summary>
    Private Sub txtSubCat_TextChanged(sender As Object, e As EventArgs) Handles txtSubCat.TextChanged
        If txtSubCat.Text = "YES" Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Delete removes the current sub-test row; the exception raised for the uncommitted new row or
    ''' a missing current row is swallowed.
    ''' </summary>
    Private Sub DGV_TEST_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_TEST.KeyDown

        If e.KeyCode = Keys.Delete Then
            Try
                DGV_TEST.Rows.RemoveAt(DGV_TEST.CurrentRow.Index)
            Catch ex As Exception

            End Try
        End If
    End Sub


End Class
