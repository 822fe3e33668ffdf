' Maintains a list of lab names stored in an OLE DB table, showing every entry in a grid with a
' detail panel for editing one name. Load sets the table and field names, lays out the panels and
' fills the grid. Add and Edit set a mode flag and lock the grid and buttons. Save, or Enter in
' the name box, passes that mode to Add_Lab, which inserts or updates after a duplicate-name
' check, reloads the grid and restores browsing. Delete removes the selected entry only when no
' sublabmst row refers to its id.
Imports System.Data.OleDb
Public Class DiagnosisLabMasterForm
    Public meLoadAs As String
    Public myTableName As String
    Public myFieldName As String
    ''' <summary>
    ''' myId receives the id computed for a new row in Add_Lab; it is reused across calls.
    ''' </summary>
    Dim myId, myDepaCode, myNatuCode, mySpeCode As Double
    ''' <summary>
    ''' Holds "add" or "edit" as set by the buttons; Add_Lab treats any value other than "add" as an
    ''' edit of the grid's current row.
    ''' </summary>
    Dim meAdd_Edit As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        panelDetail.Enabled = True
        ' Clears every text box in the detail panel so a new entry starts blank; edit mode skips
        ' this and keeps the name copied in by DGV_SelectionChanged.
        For Each ctl In panelDetail.Controls
            If TypeOf ctl Is TextBox Then ctl.text = ""
        Next
        txtLabName.Focus()
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True

    End Sub
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtLabName.Focus()
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' With no selected row there is no id to check or delete.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim myGetStr As String = String.Empty
        Dim myCon As New OleDbConnection
        myCon.ConnectionString = connectionString
        myCon.Open()
        Try
        ' The selected id is looked up in sublabmst's lid column; any match blocks the delete so
        ' referencing rows are not left pointing at a missing lab.
        myGetStr = "select lid from sublabmst WHERE lid=?"
        Dim oleDbDataAdapter As New OleDbDataAdapter(myGetStr, myCon)
        oleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@lid", DGV.Item("code", DGV.CurrentRow.Index).Value)
        Dim ds As New DataSet
        oleDbDataAdapter.Fill(ds, "cons")
        If ds.Tables("cons").Rows.Count = 0 Then
            Dim cmd1 As New OleDbCommand
            cmd1.Connection = myCon
            cmd1.CommandText = "delete from " & myTableName & " where id=?"
            cmd1.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmd1.ExecuteNonQuery()
            ' The grid is rebuilt from the table so the deleted row disappears and a new current
            ' row is chosen.
            fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in Consultant Master")
            DGV.Focus()
        End If
        Finally
            ' Finally closes the connection even when the query or delete throws.
            myCon.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' A blank name saves nothing, but both branches return the form to the same browsing
        ' state: panel locked, grid and buttons re-enabled.
        If txtLabName.Text.Length > 0 Then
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
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub DiagnosisLabMasterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These two fields must be set before fill_DGV and Add_Lab run, since both build their SQL
        ' from them.
        myTableName = "labmst"
        myFieldName = "lname"
        AlignMe()
        fill_DGV()
    End Sub
    Public Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        For Each ctl In panelDetail.Controls
            If TypeOf ctl Is TextBox Then ctl.text = ""
        Next
        ' Each panel is centred horizontally and stacked below the previous one with a 5-pixel
        ' gap.
        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        panelDetail.Enabled = False
        btnSave.Enabled = False
    End Sub

    Private Sub Create_DGV_Column()
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")

        ' All columns are hidden first, then only name is shown; code stays hidden but still
        ' carries the row id used by delete and edit.
        For i As Int32 = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next
        Dim aa As Integer
        aa = -1
        aa = aa + 1 : DGV.Columns("name").DisplayIndex = aa : DGV.Columns("name").Width = lblName.Width : DGV.Columns("name").Visible = True : DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    Public Sub fill_DGV()
        ' Columns are cleared and recreated on every fill, so calling fill_DGV repeatedly does not
        ' duplicate them.
        DGV.Columns.Clear()
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows use the form's back colour with each RGB channel lowered by 10, e.g.
        ' 240,240,240 becomes 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Create_DGV_Column()
        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Dim myCon As New OleDbConnection
        myCon.ConnectionString = connectionString
        myCon.Open()
        Dim myGetStr As String = String.Empty
        ' All rows are read, sorted by the name field, so the grid lists names alphabetically.
        myGetStr = "select * from " & myTableName & " order by " & myFieldName & ""
        Dim oleDbDataAdapter As New OleDbDataAdapter(myGetStr, myCon)
        Dim ds As New DataSet
        oleDbDataAdapter.Fill(ds, "cons")
        myCon.Close()
        For Each row As DataRow In ds.Tables("cons").Rows
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = row.Item("id")
            DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = row.Item(myFieldName)
        Next
        DGV.Refresh()
        If DGV.RowCount > 0 Then
            ' After a reload the last row is made current, which selects the alphabetically last
            ' name.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
        End If
        ' The handler is called directly so the name box matches the current row even if setting
        ' CurrentCell raised no selection event, e.g. on an empty grid.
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
        ' When the grid has no current row, reading CurrentRow.Index throws; Resume Next skips it
        ' and the text box keeps its old value.
        On Error Resume Next
        txtLabName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value

    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtLabName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtLabName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub

    Private Sub txtLab_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLabName.KeyPress
        ' Escape's character code is 27, the same value as Keys.Escape, so this comparison detects
        ' the Escape key in a KeyPress event.
        If Asc(e.KeyChar) = Keys.Escape Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    Private Sub txtLabName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabName.KeyDown
        ' Enter in the name box does the same save-or-reject work as the Save button.
        If e.KeyCode = Keys.Enter Then
            If txtLabName.Text.Length > 0 Then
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
    Sub Add_Lab()
        Dim myGetStr As String = String.Empty
        ' Edit mode needs a current row to supply the id; add mode can run on an empty grid.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub
        Dim myCon As New OleDbConnection
        myCon.ConnectionString = connectionString
        myCon.Open()
        Try
        If meAdd_Edit = "add" Then
            ' The name is matched exactly against existing rows; any hit means a duplicate and the
            ' insert is refused.
            myGetStr = "select id from " & myTableName & " WHERE " & myFieldName & "=?"
            Dim oleDbDataAdapter As New OleDbDataAdapter(myGetStr, myCon)
            oleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@lname", txtLabName.Text)
            Dim ds As New DataSet
            oleDbDataAdapter.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then
                ' The new id is the highest existing id plus one: with a top id of 7, myId becomes
                ' 8; an empty table gives 1.
                myGetStr = "select top 1 id from " & myTableName & " order by id DESC"
                Dim oleDbDataAdapter1 As New OleDbDataAdapter(myGetStr, myCon)
                ds = New DataSet
                oleDbDataAdapter1.Fill(ds, "cons")
                If ds.Tables("cons").Rows.Count > 0 Then
                    Me.myId = Val(ds.Tables("cons").Rows(0).Item("id").ToString) + 1
                Else
                    myId = 1
                End If

                ' OLE DB binds ? placeholders by position, not by the names given to AddWithValue,
                ' so the parameters below are matched to the columns in the order they are added.
                myGetStr = "insert into " & myTableName & "([id] ,edate ," & myFieldName & ",ceby,cebd) values(?,?,?,?,?)"
                Dim cmd As New OleDbCommand
                cmd.Connection = myCon
                cmd.CommandText = myGetStr
                cmd.Parameters.AddWithValue("@id", Me.myId)
                cmd.Parameters.AddWithValue("@edate", Today.Date)
                cmd.Parameters.AddWithValue("@lname", txtLabName.Text)
                ' Both audit values are passed through EncryptDecrypt.EncryptData before storage.
                cmd.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(Now.Date))

                cmd.ExecuteNonQuery()
            Else
                MsgBox(txtLabName.Text & " Allready Exist")
                ' Clearing the name after a duplicate leaves the box empty; the caller then
                ' reloads the grid, which copies the current row's name back in.
                txtLabName.Text = ""
            End If
        Else
            ' The id<>? condition excludes the row being edited, so saving a row under its own
            ' unchanged name is not reported as a duplicate.
            myGetStr = "select id from " & myTableName & " WHERE " & myFieldName & "=? and id<>?"
            Dim oleDbDataAdapter As New OleDbDataAdapter(myGetStr, myCon)
            oleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@lname", txtLabName.Text)
            oleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            Dim ds As New DataSet
            oleDbDataAdapter.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then
                ' Edits write the change-audit columns cmby and cmbd, leaving the creation audit
                ' values written on insert untouched.
                myGetStr = "update " & myTableName & " set edate=? ," & myFieldName & "=?,cmby=?,cmbd=?  where id=?"
                Dim cmd As New OleDbCommand
                cmd.Connection = myCon
                cmd.CommandText = myGetStr
                cmd.Parameters.AddWithValue("@edate", Today.Date)
                cmd.Parameters.AddWithValue("@cname", txtLabName.Text)
                cmd.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(Now.Date))
                ' The id comes from the grid's hidden code column of the current row, the same row
                ' the name was loaded from.
                cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
            Else
                MsgBox(txtLabName.Text & " Allready Exist")
                txtLabName.Text = ""
            End If
        End If
        Finally
            myCon.Close()
        End Try
    End Sub


End Class
