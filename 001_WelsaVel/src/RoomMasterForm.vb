' Maintains a list of rooms, each with a name, a room type and a nursing station, in a grid backed
' by the room, roomtype and nursingstation tables through OleDb. Loading fills the two combo boxes
' with type and station names and then fills the grid. Selecting a grid row copies its values into
' the detail panel. Add or Edit sets the shared meAdd_Edit flag and unlocks the panel, and Save or
' Enter on the station combo calls Add_Room, which reads that flag to choose INSERT or UPDATE,
' then reloads the grid. Delete removes a room only when no ipd row refers to it.
Imports System.Data.OleDb
Public Class RoomMasterForm
    ''' <summary>
    ''' Set by Add_Room on insert to the new room's key.
    ''' </summary>
    Dim myId As Double
    ''' <summary>
    ''' Room type and nursing station keys that Add_Room looks up from the combo texts before
    ''' writing; 0 when the name has no match.
    ''' </summary>
    Dim myRTcode As Double
    Dim myNSCode As Double
    Dim mySpeCode As Double
    ''' <summary>
    ''' Holds "add" or "edit" from the last Add or Edit click; Add_Room treats any value other than
    ''' "add" as an update of the current grid row.
    ''' </summary>
    Dim meAdd_Edit As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Text boxes are cleared, but the combos keep whatever selection they had, so a new room
        ' starts with the previously shown type and station.
        meAdd_Edit = "add"
        panelDetail.Enabled = True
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

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Nothing is cleared here: the panel still shows the values that DGV_SelectionChanged
        ' copied from the selected row, and those are what get edited.
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtPatientName.Focus()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The hidden "code" column holds the room id, which is used both as the ipd lookup value
        ' and as the delete key.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim myPickconnection As New OleDbConnection
        Dim myPickDataAdapter As OleDbDataAdapter
        Dim mypickDataSet As DataSet
        Dim myPickcommand As OleDbCommand
        Dim myPickQuery As String = String.Empty

        myPickconnection.ConnectionString = connectionString
        myPickconnection.Open()
        Try

        myPickQuery = "select id from ipd WHERE roomid=?"
        myPickDataAdapter = New OleDbDataAdapter(myPickQuery, myPickconnection)
        myPickDataAdapter.SelectCommand.Parameters.AddWithValue("@roomid", DGV.Item("code", DGV.CurrentRow.Index).Value)
        mypickDataSet = New DataSet
        myPickDataAdapter.Fill(mypickDataSet, "cons")
        ' The room is deleted only when the ipd query returns no rows; otherwise only the message
        ' is shown and the row stays.
        If mypickDataSet.Tables("cons").Rows.Count = 0 Then
            myPickQuery = "delete from room where id=?"
            myPickcommand = New OleDbCommand
            With myPickcommand
                .Connection = myPickconnection
                .CommandText = myPickQuery
                .Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
                .ExecuteNonQuery()
            End With
            ' Reloading rebuilds the grid and moves the selection to the last row, because the
            ' deleted row no longer exists.
            fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
            DGV.Focus()
        End If

        Finally
            myPickconnection.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Both branches return the form to browse mode; only a non-empty name actually writes to
        ' the database.
        If txtPatientName.Text.Length > 0 Then
            Add_Room()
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
            ' meAdd_Edit is left as it was, so the next Save without a new Add or Edit click
            ' repeats the same mode.
            Return
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub ConsultantMasterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AlignMe()
        fill_DGV()
    End Sub
    ''' <summary>
    ''' Runs from Load, before fill_DGV, so the combos hold their names before the first row
    ''' selection sets their text.
    ''' </summary>
    Public Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        '++++++++++++++++++++   alignments +++++++++++++++++++++++++++++++++++
        For Each ctrl In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.text = ""
            End If
        Next

        ' Centres each panel horizontally and stacks grid, buttons and detail with 5 pixel gaps;
        ' for example a 1000 wide form and a 600 wide grid panel give Left = 200.
        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height

        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5

        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5

        ' The panel stays locked until Add or Edit, so the fields shown in browse mode cannot be
        ' edited directly.
        panelDetail.Enabled = False
        btnSave.Enabled = False
        Dim query As String
        query = String.Empty
        Dim myConnection As New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()
        query = "select * from roomtype "

        Dim myDataAdapter As New OleDbDataAdapter(query, myConnection)
        Dim myDataSet As New DataSet
        myDataAdapter.Fill(myDataSet, "cons")
        ' Names are appended without clearing the combo, so each call to AlignMe adds the full
        ' list again.
        If myDataSet.Tables("cons").Rows.Count > 0 Then
            For Each kRow As DataRow In myDataSet.Tables("cons").Rows
                cmbRoomType.Items.Add(kRow("rtname"))
            Next
            cmbRoomType.SelectedIndex = 0
        End If
        query = "select * from nursingStation "
        myDataAdapter = New OleDbDataAdapter(query, myConnection)
        myDataSet = New DataSet
        myDataAdapter.Fill(myDataSet, "cons")
        myConnection.Close()
        If myDataSet.Tables("cons").Rows.Count > 0 Then
            For Each kRow As DataRow In myDataSet.Tables("cons").Rows
                cmbNS.Items.Add(kRow("nsname"))
            Next
            cmbNS.SelectedIndex = 0
        End If
    End Sub
    Private Sub Create_DGV_Column()
        ' All four columns are created with empty headers and hidden. Then name, room type and
        ' station are shown in that display order, leaving code hidden as the key for Edit and
        ' Delete.
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("rt", "")
        DGV.Columns.Add("ns", "")

        For jj As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(jj).Visible = False
        Next

        Dim i As Integer = -1

        i += 1
        DGV.Columns("name").DisplayIndex = i
        ' Column widths are taken from the header labels so the grid columns line up under them.
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i += 1
        DGV.Columns("rt").DisplayIndex = i
        DGV.Columns("rt").Width = lblCity.Width
        DGV.Columns("rt").Visible = True
        DGV.Columns("rt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i += 1
        DGV.Columns("ns").DisplayIndex = i
        DGV.Columns("ns").Width = lblNs.Width
        DGV.Columns("ns").Visible = True
        DGV.Columns("ns").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    Public Sub fill_DGV()
        ' Columns are cleared and rebuilt on every reload, which also discards all existing rows.
        DGV.Columns.Clear()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' The alternating row colour is the form background darkened by 10 on each channel, e.g.
        ' (240,230,200) becomes (230,220,190).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Create_DGV_Column()

        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With

        Dim myPickconnection As New OleDbConnection
        Dim myPickDataAdapter As OleDbDataAdapter
        Dim mypickDataSet As DataSet
        Dim myPickQuery As String = String.Empty

        myPickconnection.ConnectionString = connectionString
        myPickconnection.Open()
        ' The WHERE clause joins on both keys, so a room whose rtCode or nsCode has no matching
        ' row, such as a code of 0 saved by Add_Room for an unknown name, is not listed. Rows come
        ' sorted by room name.
        myPickQuery = "select r.*,t.rtname,n.nsname from room as r,roomtype as t,nursingstation as n where t.id=r.rtCode and n.id=r.nscode order by r.rname"
        myPickDataAdapter = New OleDbDataAdapter(myPickQuery, myPickconnection)
        mypickDataSet = New DataSet
        myPickDataAdapter.Fill(mypickDataSet, "cons")
        myPickconnection.Close()
        For Each PICKRoW As DataRow In mypickDataSet.Tables("cons").Rows
            DGV.Rows.Add()
            ' Each row is added empty and then filled through the last index, which is the row
            ' just added.
            DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = (PICKRoW("id"))
            DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = (PICKRoW("rname"))
            DGV.Rows(DGV.Rows.Count - 1).Cells("rt").Value = (PICKRoW("rtname"))
            DGV.Rows(DGV.Rows.Count - 1).Cells("ns").Value = (PICKRoW("nsname"))
        Next

        DGV.Refresh()
        If DGV.RowCount > 0 Then
            ' Selects the alphabetically last room, as the query is ordered by rname.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
        End If
        ' Called directly so the detail fields are refreshed even when setting CurrentCell raised
        ' no SelectionChanged event.
        DGV_SelectionChanged(DGV, New System.EventArgs)

    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        ' With no current row the lines below fail and the errors are skipped, so the fields keep
        ' their previous text.
        On Error Resume Next
        txtPatientName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value
        ' Setting Text selects the matching combo item when the name exists in the list loaded by
        ' AlignMe.
        cmbRoomType.Text = DGV.Item("rt", DGV.CurrentRow.Index).Value
        cmbNS.Text = DGV.Item("ns", DGV.CurrentRow.Index).Value
    End Sub

    Private Sub txtAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPatientName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPatientName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPatientName.KeyPress, cmbRoomType.KeyPress, cmbNS.KeyPress
        ' Character 27 is Escape, so Escape in any detail field closes the form the same way as
        ' Escape in the grid.
        If Asc(e.KeyChar) = 27 Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    Private Sub txtPatientName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPatientName.KeyDown
        ' Enter moves from name to room type to station, and Enter on the station combo saves.
        If e.KeyCode = Keys.Enter Then
            cmbRoomType.Focus()
        End If
    End Sub

    Private Sub cmbRoomType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbRoomType.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbNS.Focus()
        End If
    End Sub

    Private Sub cmbNs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNS.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same save-or-reject sequence as btnSave_Click, so changes to one should be made in
            ' the other too.
            If txtPatientName.Text.Length > 0 Then
                Add_Room()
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
                Return
            End If
        End If
    End Sub

    Public Sub Add_Room()
        Dim myConnection As New OleDbConnection
        Dim myDataAdapter As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myCommand As OleDbCommand
        Dim strQuery As String
        strQuery = String.Empty

        myConnection.ConnectionString = connectionString
        ' An update needs a selected row for its id; this check comes before Open, so an early
        ' return leaves no connection to close.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Return
        myConnection.Open()
        Try
        strQuery = "select id from roomtype where rtname=? "
        myDataAdapter = New OleDbDataAdapter(strQuery, myConnection)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@rtname", cmbRoomType.Text)
        myDataSet = New DataSet
        myDataAdapter.Fill(myDataSet, "cons")
        If myDataSet.Tables("cons").Rows.Count > 0 Then
            ' Takes the first matching id; Val on its text gives 0 when the text is not numeric.
            myRTcode = Val(myDataSet.Tables("cons").Rows(0).Item("id").ToString)
        Else
            myRTcode = 0
        End If
        strQuery = "select id from nursingstation where nsname=? "
        myDataAdapter = New OleDbDataAdapter(strQuery, myConnection)
        myDataAdapter.SelectCommand.Parameters.AddWithValue("@nsname", cmbNS.Text)
        myDataSet = New DataSet
        myDataAdapter.Fill(myDataSet, "cons")
        If myDataSet.Tables("cons").Rows.Count > 0 Then
            myNSCode = (Val(myDataSet.Tables("cons").Rows(0).Item("id").ToString))
        Else
            myNSCode = 0
        End If
        If meAdd_Edit = "add" Then
            ' The new key is the highest existing id plus one, e.g. highest 7 gives 8, and an
            ' empty table gives 1.
            strQuery = "select top 1 id from room order by id DESC"
            myDataAdapter = New OleDbDataAdapter(strQuery, myConnection)
            myDataSet = New DataSet
            myDataAdapter.Fill(myDataSet, "cons")
            If myDataSet.Tables("cons").Rows.Count > 0 Then
                myId = Val(myDataSet.Tables("cons").Rows(0).Item("id").ToString) + 1
            Else
                myId = 1
            End If

            ' OleDb binds ? parameters by position, so the AddWithValue calls must follow the
            ' column order here; their names do not matter.
            strQuery = "insert into room([id] ,edate ,rname ,rtCode,nsCode,status ) values(? ,? ,?,?,?,?)"
            myCommand = New OleDb.OleDbCommand
            With myCommand
                .Connection = myConnection
                .CommandText = strQuery

                .Parameters.AddWithValue("@id", myId)
                .Parameters.AddWithValue("@edate", Today.Date)
                ' Room names are stored upper-cased on insert and on update, and new rooms get
                ' status "V" with today's date.
                .Parameters.AddWithValue("@rname", UCase(txtPatientName.Text))
                .Parameters.AddWithValue("@rtCode", myRTcode)
                .Parameters.AddWithValue("@nsCode", myNSCode)
                .Parameters.AddWithValue("@status", "V")
                .ExecuteNonQuery()
            End With

        Else
            ' An update changes only name, type and station; edate and status keep their stored
            ' values.
            strQuery = "update room set rname=? ,rtCode=?,nsCode=?  where id=?"
            myCommand = New OleDb.OleDbCommand
            With myCommand
                .Connection = myConnection
                .CommandText = strQuery

                .Parameters.AddWithValue("@rname", UCase(txtPatientName.Text))
                .Parameters.AddWithValue("@rtCode", myRTcode)
                .Parameters.AddWithValue("@nsCode", myNSCode)
                ' The id comes from the grid row selected when Save ran, which is the row the Edit
                ' click left selected, since the grid is disabled while editing.
                .Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)

                .ExecuteNonQuery()
            End With
        End If
        Finally
            myConnection.Close()
        End Try
    End Sub

End Class
