' Maintains charge groups, each a row in chargesGroup with an upper-cased name and a linked ledger
' account from ledgername, on an MDI child form. On load the form sizes and centres its panels,
' fills the account combo from ledgername and builds the grid through fill_DGV; moving the grid
' selection copies that row's name and account into the detail panel. Add and Edit only set the
' shared meAdd_Edit mode and unlock the detail panel. Save, or Enter in the account combo, then
' calls Add_ChargesGroup, which inserts or updates by that mode, and the grid is reloaded. Delete
' removes a group only when no charges row refers to its id.
Imports System.Data.OleDb
Imports System.Data
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text

Public Class HospitalChargesGroupMasterForm
    Dim myId As Double
    Dim myNatuCode As Double
    Dim mySpeCode As Double
    ''' <summary>
    ''' Set to "add" or "edit" by the Add and Edit buttons and read by Add_ChargesGroup, where any
    ''' value other than "add" takes the update path.
    ''' </summary>
    Dim  meAdd_Edit As String
    ''' <summary>
    ''' Ledger id as text, looked up from the combo text at save time; empty string when no ledger
    ''' name matches.
    ''' </summary>
    Dim myLedgerCode As String
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Parenting to MainMdi makes the form open inside the MDI container rather than as a
        ' separate window.
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub
    ''' <summary>
    ''' Enters add mode by clearing every TextBox placed directly on panelDetail; grid and the other
    ''' buttons are locked so the selection cannot change, and overwrite the fields, before saving.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        panelDetail.Enabled = True
        Dim ctrl As Object
        For Each ctrl In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.text = ""
            End If
        Next
        txtPatientName.Focus()
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Edit keeps the values DGV_SelectionChanged already copied from the selected row; the row
    ''' updated is whatever DGV.CurrentRow is when saving.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtPatientName.Focus()
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim consd As New OleDbConnection
        consd.ConnectionString = connectionString
        consd.Open()
        Dim sqlst As String = String.Empty
        ' The hidden "code" grid cell holds chargesGroup.id; any charges row whose gcode matches
        ' it blocks the delete.
        sqlst = "select cname from charges WHERE gcode=?"
        Dim da = New OleDbDataAdapter(sqlst, consd)
        da.SelectCommand.Parameters.AddWithValue("@gcode", DGV.Item("code", DGV.CurrentRow.Index).Value)
        Dim dt = New DataSet
        da.Fill(dt, "cons")
        ' Zero referencing charges means the group is removed and the grid rebuilt; otherwise the
        ' user is told and nothing changes.
        If dt.Tables("cons").Rows.Count = 0 Then
            Dim cmdd = New OleDbCommand
            cmdd.Connection = consd
            cmdd.CommandText = "delete from chargesGroup where id=?"
            cmdd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmdd.ExecuteNonQuery()
            fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
            DGV.Focus()
        End If
        consd.Close()
    End Sub
    ''' <summary>
    ''' A blank name saves nothing but still locks the panel and restores the buttons, abandoning
    ''' the pending add or edit.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txtPatientName.Text.Length > 0 Then
            Add_ChargesGroup()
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
    ''' <summary>
    ''' Closes the form, then restores and focuses the main menu form.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Private Sub ConsultantMasterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        fill_DGV()
    End Sub
    ''' <summary>
    ''' Makes the form fill the area from the origin and stacks the centred panels: grid under the
    ''' title, buttons 5 px below it, details 5 px below those. For example, Me.Width 1000 and
    ''' panelGrid.Width 600 give panelGrid.Left 200.
    ''' </summary>
    Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Dim ctrl As Object
        For Each ctrl In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.text = ""
            End If
        Next
        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        panelDetail.Enabled = False
        btnSave.Enabled = False
        Dim sqlst As String = String.Empty
        Dim consd As New OleDbConnection
        consd.ConnectionString = connectionString
        consd.Open()
        ' Fills the account combo from every ledger name and preselects the first; called only
        ' from Load, so items are added once.
        sqlst = "select lname from ledgername "
        Dim da = New OleDbDataAdapter(sqlst, consd)
        Dim dt = New DataSet
        da.Fill(dt, "cons")
        consd.Close()
        If dt.Tables("cons").Rows.Count > 0 Then
            For Each drrow As DataRow In dt.Tables("cons").Rows
                cmbDepartMent.Items.Add(drrow("lname"))
            Next
            cmbDepartMent.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Creates four columns and hides them all, then shows only name and acname, first and second,
    ''' sized to lblName and lblCity so they line up with those labels; code and acCode stay hidden
    ''' for delete and edit.
    ''' </summary>
    Private Sub Create_DGV_Column()
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("acname", "")
        DGV.Columns.Add("acCode", "")
        Dim i As Integer
        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = (False)
        Next i
        Dim j As Integer = -1
        j = j + 1
        DGV.Columns("name").DisplayIndex = j
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible() = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        j = j + 1
        DGV.Columns("acname").DisplayIndex = j
        DGV.Columns("acname").Width = lblCity.Width
        DGV.Columns("acname").Visible() = True
        DGV.Columns("acname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    Sub fill_DGV()
        ' Clearing the columns also drops all rows, so each call rebuilds styling, columns and
        ' data from scratch.
        DGV.Columns.Clear()

        FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)

        ' Alternate rows are 10 darker per channel than the form colour, e.g. BackColor
        ' (255,228,196) gives (245,218,186).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        Create_DGV_Column()
        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Dim cons As New OleDbConnection
        cons.ConnectionString = connectionString
        cons.Open()
        Dim sqlst As String = String.Empty
        ' The join keeps only groups whose acCode matches a ledgername id; groups without a
        ' matching ledger do not appear. Rows come sorted by group name.
        sqlst = "select c.*,l.lname from chargesGroup as c,Ledgername as l " &
            "where l.id=c.acCode " &
            "order by c.gname"
        Dim da = New OleDbDataAdapter(sqlst, cons)
        Dim dt = New DataSet
        da.Fill(dt, "cons")
        cons.Close()
        For Each drrow As DataRow In dt.Tables("cons").Rows
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = drrow("id")
            DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = drrow("gname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("acname").Value = drrow("lname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("acCode").Value = drrow("acCode")

        Next
        DGV.Refresh()
        ' Selects the last row by name order, which is not necessarily the group just saved.
        If DGV.RowCount > 0 Then
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
        End If
        ' Called directly so the detail fields match the current row after every reload.
        DGV_SelectionChanged(DGV, New System.EventArgs())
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
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' With no current row, CurrentRow.Index raises an error; Resume Next skips both
        ' assignments and leaves the fields as they were.
        On Error Resume Next
        txtPatientName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value
        cmbDepartMent.Text = DGV.Item("acname", DGV.CurrentRow.Index).Value
    End Sub
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtPatientName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtPatientName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    ''' <summary>
    ''' Character 27 is Escape; it closes the form like Exit, restoring the main form first.
    ''' </summary>
    Private Sub txtAddress_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPatientName.KeyPress
        If Asc(e.KeyChar) = 27 Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves from the name box to the account combo.
    ''' </summary>
    Private Sub txtPatientName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPatientName.KeyDown
        If e.KeyCode = 13 Then
            cmbDepartMent.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the combo does the same as the Save button, including the blank-name branch.
    ''' </summary>
    Private Sub cmbDepartMent_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbDepartMent.KeyDown
        If e.KeyCode = 13 Then
            If txtPatientName.Text.Length > 0 Then
                Add_ChargesGroup()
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
    Sub Add_ChargesGroup()
        ' Edit mode with no selected row writes nothing; add mode goes ahead regardless of the
        ' grid.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub
        Dim sqlst As String = String.Empty
        Dim cmd As OleDbCommand
        Dim cons As New OleDbConnection
        cons.ConnectionString = connectionString
        cons.Open()
        ' Exact match on the combo text; when several ledgers share a name, the first returned
        ' row's id is used.
        sqlst = "select id from ledgername where lname=? "
        Dim da = New OleDbDataAdapter(sqlst, cons)
        da.SelectCommand.Parameters.AddWithValue("@lname", cmbDepartMent.Text)
        Dim dt = New DataSet
        da.Fill(dt, "cons")
        If dt.Tables("cons").Rows.Count > 0 Then
            myLedgerCode = dt.Tables("cons").Rows(0).Item("id").ToString
        Else
            myLedgerCode = ""
        End If
        If meAdd_Edit = "add" Then
            ' New id is the highest existing id plus one, or 1 for an empty table; ids 1 to 7 give
            ' 8.
            sqlst = "select top 1 id from chargesGroup order by id DESC"
            da = New OleDbDataAdapter(sqlst, cons)
            dt = New DataSet
            da.Fill(dt, "cons")
            If dt.Tables("cons").Rows.Count > 0 Then
                myId = Val(dt.Tables("cons").Rows(0).Item("id").ToString) + 1
            Else
                myId = 1
            End If
            ' OleDb binds ? placeholders by position, so the AddWithValue calls must follow the
            ' column order here; edate gets today's date and the name is stored upper case.
            sqlst = "insert into chargesGroup([id] ,edate ,gname ,acCode ) values(? ,? ,?,?)"
            cmd = New OleDbCommand
            cmd.Connection = cons
            cmd.CommandText = sqlst
            cmd.Parameters.AddWithValue("@id", myId)
            cmd.Parameters.AddWithValue("@edate", Today.Date)
            cmd.Parameters.AddWithValue("@gname", UCase(txtPatientName.Text))
            cmd.Parameters.AddWithValue("@acCode", myLedgerCode)
            cmd.ExecuteNonQuery()
        Else
            ' Update changes only name and account, leaving edate, and targets the id in the
            ' current row's hidden code cell; parameter order again matches the placeholders.
            sqlst = "update chargesgroup set gname=? ,acCode=?  where id=?"
            cmd = New OleDbCommand
            cmd.Connection = cons
            cmd.CommandText = sqlst
            cmd.Parameters.AddWithValue("@gname", UCase(txtPatientName.Text))
            cmd.Parameters.AddWithValue("@acCode", myLedgerCode)
            cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
        End If
        cons.Close()
    End Sub
End Class
