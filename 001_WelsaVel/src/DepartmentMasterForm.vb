' Maintains a single name list stored in either the department or the special table, chosen by
' meLoadAs before the form loads. Load picks the table and name column, lays out the panels and
' fills the grid. Add and Edit unlock the detail panel, and Save or Enter then runs
' Add_Consultant, which either inserts or updates depending on meAdd_Edit. Every change is
' followed by fill_DGV, which rebuilds the grid from the database. Delete first checks the
' consultant table for references and refuses to delete a code that is still in use there.
Imports System.Data
Imports System.Data.OleDb
Public Class DepartmentMasterForm
    ''' <summary>
    ''' Holds "department" to work on the department table, and any other value switches the form to
    ''' the special table; it must be set before Load runs.
    ''' </summary>
    Public meLoadAs As String
    Public myTableName As String
    Public myFieldName As String
    Private myId As Double
    Private myDepaCode As Double
    Private myNatuCode As Double
    Private mySpeCode As Double
    ''' <summary>
    ''' Holds "add" or "edit" and tells Add_Consultant whether to insert a new row or update the
    ''' selected one.
    ''' </summary>
    Private meAdd_Edit As String
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Clears every text box in the detail panel and locks the grid and the other buttons, so that
    ''' Save or Enter is the only way out of add mode.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        Me.panelDetail.Enabled = True
        For Each c In panelDetail.Controls
            If TypeOf c Is TextBox Then
                c.text = ""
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
    ''' Leaves the text box holding the name that DGV_SelectionChanged copied from the current row,
    ''' so the user edits the existing value in place.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        Me.panelDetail.Enabled = True
        btnSave.Enabled = True
        txtPatientName.Focus()

    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' With no current row there is no code to look up or delete.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim query As String = String.Empty
        ' Picks the consultant column that refers to this table, so deletion is refused while any
        ' consultant still points at the code.
        If meLoadAs = "department" Then
            query = "select depaCode from consultant WHERE depaCode=?"
        Else
            query = "select speCode from consultant WHERE speCode=?"
        End If
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        ' The Finally block closes the connection even when a query throws.
        Try
        Dim da As New OleDb.OleDbDataAdapter(query, conn)
        ' OleDb binds "?" placeholders by position, so the parameter name does not matter; the
        ' hidden "code" cell holds the row's id.
        da.SelectCommand.Parameters.AddWithValue("@code", DGV.Item("code", DGV.CurrentRow.Index).Value)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        If ds.Tables("cons").Rows.Count = 0 Then
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "delete from " + myTableName + " where id=?"
            cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
            fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in Consultant Master")
            DGV.Focus()
        End If
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' A blank name is refused without touching the database, but both branches return the form to
    ''' browse mode with the grid enabled.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txtPatientName.Text.Length > 0 Then
            Add_Consultant()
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
    ''' Both the title and the table and column names depend on meLoadAs, and fill_DGV needs
    ''' myTableName and myFieldName, so it must run after they are set.
    ''' </summary>
    Private Sub ConsultantMasterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If meLoadAs = "department" Then
            lblTitle.Text = "DEPARTMENT MASTER"
            myTableName = "department"
            myFieldName = "dname"
        Else
            lblTitle.Text = "SPECIALIZATION MASTER"
            myTableName = "special"
            myFieldName = "sname"
        End If
        AlignMe()
        fill_DGV()
    End Sub
    Public Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        For Each c In panelDetail.Controls
            If TypeOf (c) Is TextBox Then
                c.text = ""
            End If
        Next
        ' Centres each panel horizontally, and the "/" result is rounded to an integer on
        ' assignment; for example, a width of 1000 and a panel of 400 give a Left of 300.
        panelGrid.Left = ((Me.Width - panelGrid.Width) / 2)
        panelGrid.Top = lblTitle.Height

        panelButton.Left = ((Me.Width - panelButton.Width) / 2)
        ' Stacks the button panel under the grid and the detail panel under the buttons, each with
        ' a 5-pixel gap.
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5

        panelDetail.Left = ((Me.Width - panelDetail.Width) / 2)
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        panelDetail.Enabled = False
        btnSave.Enabled = False
    End Sub
    ''' <summary>
    ''' Creates the hidden "code" column, which carries the record id, and the visible "name"
    ''' column, which is sized to match lblName.
    ''' </summary>
    Private Sub Create_DGV_Column()
        Me.DGV.Columns.Add("code", "")
        Me.DGV.Columns.Add("name", "")

        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        Dim i1 As Integer = -1

        i1 += 1
        DGV.Columns("name").DisplayIndex = i1
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    ''' <summary>
    ''' Clears and rebuilds the columns on every call, so calling it repeatedly after each save or
    ''' delete does not duplicate them.
    ''' </summary>
    Public Sub fill_DGV()
        Me.DGV.Columns.Clear()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor,
                                           "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)

        ' Darkens each colour channel of the form background by 10 for alternate rows; for
        ' example, a background of (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Create_DGV_Column()
        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim myQuery As String = String.Empty
        ' Rows come back sorted by the name column, so the grid lists names alphabetically.
        myQuery = "select * from " + myTableName + " order by " + myFieldName & ""
        Dim da As New OleDb.OleDbDataAdapter(myQuery, conn)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        conn.Close()
        For Each row1 As DataRow In ds.Tables("cons").Rows
            Me.DGV.Rows.Add()
            Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("code").Value = row1("id")
            Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("name").Value = row1(myFieldName)
        Next
        Me.DGV.Refresh()
        If Me.DGV.RowCount > 0 Then
            ' Selects the last row, which is the alphabetically last name.
            DGV.CurrentCell = Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("name")
        End If
        ' Called directly so that the text box picks up the selected name even when setting
        ' CurrentCell raised no SelectionChanged event.
        DGV_SelectionChanged(Me.DGV, New System.EventArgs)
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
        ' When no row is current, the error from CurrentRow.Index is ignored and the text box
        ' keeps whatever it already held.
        On Error Resume Next
        txtPatientName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value

    End Sub
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtPatientName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White

    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtPatientName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    Private Sub txtAddress_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPatientName.KeyPress
        ' Character 27 is Escape, so pressing Escape in the text box closes the form in the same
        ' way as Escape in the grid.
        If Asc(e.KeyChar) = 27 Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    Private Sub txtPatientName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPatientName.KeyDown

        ' Enter repeats the Save button's logic exactly, so any change to one must also be made in
        ' the other.
        If e.KeyCode = Keys.Enter Then
            If txtPatientName.Text.Length > 0 Then
                Add_Consultant()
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
    ''' Writes txtPatientName to myTableName, either as a new row or as an update of the selected
    ''' row, and rejects a name that already exists in another row.
    ''' </summary>
    Public Sub Add_Consultant()
        ' Only edit mode needs a selected row, because its id is the one being updated.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then
            MsgBox("No Record Selected")
            Exit Sub
        End If
        Dim query As String = String.Empty
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
        If meAdd_Edit = "add" Then
            ' Looks up an exact match on the name column, and any hit means the name is already
            ' taken.
            query = "select id from " + myTableName + " WHERE " + myFieldName + "=?"
            Dim da As New OleDb.OleDbDataAdapter(query, conn)
            da.SelectCommand.Parameters.AddWithValue("@cname", txtPatientName.Text)
            Dim ds As New DataSet
            da.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then
                ' The new id is the highest existing id plus one; for example, a top id of 7 gives
                ' 8, and an empty table gives 1.
                query = "select top 1 id from " + myTableName + " order by id DESC"
                da = New OleDb.OleDbDataAdapter(query, conn)
                ds = New DataSet
                da.Fill(ds, "cons")
                If ds.Tables("cons").Rows.Count > 0 Then
                    myId = Val(ds.Tables("cons").Rows(0).Item("id").ToString) + 1
                Else
                    myId = 1
                End If
                ' The values are bound in the order id, entry date and name, matching the three
                ' placeholders.
                query = "insert into " + myTableName + "([id] ,edate ," + myFieldName + ") values(?,?,?)"
                Dim cmd As New OleDb.OleDbCommand

                cmd.Connection = conn
                cmd.CommandText = query
                cmd.Parameters.AddWithValue("@id", myId)
                cmd.Parameters.AddWithValue("@edate", Today.Date)
                cmd.Parameters.AddWithValue("@cname", txtPatientName.Text)
                cmd.ExecuteNonQuery()
            Else
                MsgBox(txtPatientName.Text + " Allready Exist")
                ' After a duplicate is reported the text box is cleared, and the callers still
                ' refresh the grid and leave edit mode.
                txtPatientName.Text = ""
            End If
        Else
            ' The "id<>?" condition excludes the row being edited, so saving an unchanged name is
            ' not reported as a duplicate.
            query = "select id from " + myTableName + " WHERE " + myFieldName + "=? and id<>?"

            Dim da As New OleDb.OleDbDataAdapter(query, conn)
            da.SelectCommand.Parameters.AddWithValue("@cname", txtPatientName.Text)
            da.SelectCommand.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            Dim ds As New DataSet
            da.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then
                ' The parameters are added in the order edate, name and id to match the
                ' placeholder order, because OleDb ignores the parameter names.
                query = "update " + myTableName + " set edate=? ," + myFieldName + "=?  where id=?"
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = query
                cmd.Parameters.AddWithValue("@edate", Today.Date)
                cmd.Parameters.AddWithValue("@cname", txtPatientName.Text)
                cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
            Else
                MsgBox(txtPatientName.Text + " Allready Exist")
                txtPatientName.Text = ""
            End If
        End If
        Finally
            conn.Close()
        End Try
    End Sub
End Class
