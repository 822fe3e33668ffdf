' Maintains the master list of hospital charges. Each row of the charges table holds a name, a
' group from chargesgroup, rate-edit and discount settings, and one rate per room type in columns
' ch1 to ch10. On load the form sizes itself, fills the group and room-type lists, builds a
' room-type rate grid, and then loads all charges into the main grid; selecting a row copies its
' values into the detail panel and the rate grid. Add or Edit unlocks the detail panel and records
' the mode in meAdd_Edit, and Save writes through Add_Charges and reloads the grid. A room type's
' rate is found in the column named "ch" plus its room type id, so the rate grid must exist before
' any charge row is selected.
Imports System.Data.OleDb

Public Class HospitalChargesForm
    ''' <summary>
    ''' All three "my" fields are Double, because the unqualified names take the As Double that
    ''' follows them. meAdd_Edit is "add" or "edit"; the Add and Edit buttons set it and Add_Charges
    ''' reads it. myGcode and myRTCode hold the group id and room type id found by name lookups, or
    ''' 0 when no row matches.
    ''' </summary>
    Private myId, myGcode, myRTCode As Double, meAdd_Edit As String

    ''' <summary>
    ''' Sets the form as an MDI child of MainMdi before it loads, and shows mainform alongside it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' One handler serves every button's Enter event and another serves every Leave event, so focus
    ''' is shown by swapping the blue and white colours. sender is used late-bound, so this needs
    ''' Option Strict Off.
    ''' </summary>
    Private Sub btnAdd_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Enter, btnEdit.Enter, btnExit.Enter, btnSave.Enter, btnAdd.Enter, btnRateAdd.Enter, btnRateDel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnAdd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Leave, btnEdit.Leave, btnExit.Leave, btnSave.Leave, btnAdd.Leave, btnRateAdd.Leave, btnRateDel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enters add mode. Every TextBox in the detail panel is cleared, the Yes/No and amount fields
    ''' get their defaults, and every room-type rate is reset to 0.00, so a new charge starts with
    ''' no rates carried over from the selected row.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        panelDetail.Enabled = True
        For Each b In panelDetail.Controls
            If TypeOf b Is TextBox Then b.text = ""
        Next
        txtRateEdit.Text = "Yes"
        txtRateComm.Text = "0.00"
        txtDisAllow.Text = "No"
        txtMaxDis.Text = "0.00"
        txtRoomRate.Text = "0.00"
        For i = 0 To RateDGV.Rows.Count - 1
            RateDGV.Rows(i).Cells("rate").Value = "0.00"
        Next
        txtChName.Focus()
        ' The grid and the other action buttons stay locked until Save runs. Changing the selected
        ' row while adding would overwrite the detail fields through DGV_SelectionChanged.
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Edit mode keeps the values that DGV_SelectionChanged already placed in the detail panel and
    ''' rate grid. It only unlocks them and locks the grid, so the row that Add_Charges updates
    ''' stays the current row.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtChName.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the selected charge only when no row in hosBilldis refers to its code through chid.
    ''' Otherwise it shows the charge name in a message and writes nothing.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim Str As String = String.Empty
        Dim Sql_Connection As New Data.OleDb.OleDbConnection
        Sql_Connection.ConnectionString = CompanyModule.connectionString
        Sql_Connection.Open()
        Str = "select pname from hosBilldis WHERE chid=?"
        Dim dScmd As New OleDbDataAdapter(Str, Sql_Connection)
        dScmd.SelectCommand.Parameters.AddWithValue("@chid", DGV.Item("code", DGV.CurrentRow.Index).Value)
        Dim mDataSet As New DataSet
        dScmd.Fill(mDataSet, "cons")
        ' An empty result means the charge is unused, so its charges row is removed and the grid
        ' is rebuilt. The connection is closed after either branch.
        If mDataSet.Tables("cons").Rows.Count = 0 Then
            Dim dscmdCommand As New OleDbCommand
            dscmdCommand.Connection = Sql_Connection
            dscmdCommand.CommandText = "delete from charges where id=?"
            dscmdCommand.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            dscmdCommand.ExecuteNonQuery()
            Call fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
            DGV.Focus()
        End If
        Sql_Connection.Close()
    End Sub


    ''' <summary>
    ''' A non-empty name is the only check made before writing. With a blank name nothing is saved,
    ''' but the buttons and grid are still returned to browse mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtChName.Text.Length > 0 Then
            Call Add_Charges()
            Call fill_DGV()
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
    ''' Exit, Escape in the grid, and Escape in a detail text box all close this form and hand focus
    ''' back to the main form's first button.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Module1.loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' AlignMe runs first so the group and room-type combo boxes are filled. fill_RateDGV must run
    ''' before fill_DGV, because fill_DGV ends by calling DGV_SelectionChanged, which writes into
    ''' the rate grid's rows.
    ''' </summary>
    Private Sub ConsultantMasterForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AlignMe()
        Call fill_RateDGV()
        Call fill_DGV()
    End Sub
    ''' <summary>
    ''' Sizes the form to the main area, resets the detail fields, and stacks three centred panels:
    ''' grid, buttons, then detail, with 5-pixel gaps. It also fills cmbGroup from chargesgroup and
    ''' cmbRoomType from roomtype, selecting the first item when any exist.
    ''' </summary>
    Public Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = Module1.mainwidth
        Me.Height = Module1.mainheight2 - 1
        Dim str As String
        For Each b In panelDetail.Controls
            If TypeOf b Is TextBox Then b.text = ""
        Next
        txtRateEdit.Text = "Yes"
        txtRateComm.Text = "0.00"
        txtDisAllow.Text = "No"
        txtMaxDis.Text = "0.00"
        txtRoomRate.Text = "0.00"
        ' Centring uses half the free width. For example, a form 1000 wide and a panel 800 wide
        ' gives Left = 100.
        panelGrid.Left = (Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        panelButton.Left = (Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5
        panelDetail.Left = (Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        panelDetail.Enabled = False
        btnSave.Enabled = False
        str = String.Empty
        Dim Sql_Connection As New Data.OleDb.OleDbConnection
        Sql_Connection.ConnectionString = CompanyModule.connectionString
        Sql_Connection.Open()
        str = "select * from chargesGroup "
        Dim dScmd As New OleDbDataAdapter(str, Sql_Connection)
        Dim mDataSet As New DataSet
        dScmd.Fill(mDataSet, "cons")
        cmbGroup.Items.Clear()
        If mDataSet.Tables("cons").Rows.Count > 0 Then
            For Each r As DataRow In mDataSet.Tables("cons").Rows
                cmbGroup.Items.Add(r("gname"))
            Next
            cmbGroup.SelectedIndex = 0
        End If
        str = "select * from roomtype "
        Dim dScmd1 As New OleDbDataAdapter(str, Sql_Connection)
        mDataSet = New DataSet
        dScmd1.Fill(mDataSet, "cons")
        Sql_Connection.Close()
        cmbRoomType.Items.Clear()
        If mDataSet.Tables("cons").Rows.Count > 0 Then
            For Each r As DataRow In mDataSet.Tables("cons").Rows
                cmbRoomType.Items.Add(r("rtname"))
            Next
            cmbRoomType.SelectedIndex = 0
        End If
    End Sub
#Region "Datagrid"
    ''' <summary>
    ''' Adds 17 columns whose names are fixed: code, name, group, rate settings, and ch1 to ch10.
    ''' All of them are hidden, and then only name and group are shown in that display order. The
    ''' hidden columns hold the values DGV_SelectionChanged copies back into the detail panel. The
    ''' ch names match the table columns, so "ch" plus a room type id finds the same column in both
    ''' places.
    ''' </summary>
    Private Sub Create_DGV_Column()
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("group", "")
        DGV.Columns.Add("rateedit", "")
        DGV.Columns.Add("rate", "")
        DGV.Columns.Add("dis", "")
        DGV.Columns.Add("dismax", "")
        DGV.Columns.Add("ch1", "")
        DGV.Columns.Add("ch2", "")
        DGV.Columns.Add("ch3", "")
        DGV.Columns.Add("ch4", "")
        DGV.Columns.Add("ch5", "")
        DGV.Columns.Add("ch6", "")
        DGV.Columns.Add("ch7", "")
        DGV.Columns.Add("ch8", "")
        DGV.Columns.Add("ch9", "")
        DGV.Columns.Add("ch10", "")


        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        Dim i2 As Integer = -1

        i2 = i2 + 1
        DGV.Columns("name").DisplayIndex = i2
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i2 = i2 + 1
        DGV.Columns("group").DisplayIndex = i2
        DGV.Columns("group").Width = lblCity.Width
        DGV.Columns("group").Visible = True
        DGV.Columns("group").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: columns are cleared, restyled and re-created before rows are
    ''' added. This makes it safe to call after every save or delete.
    ''' </summary>
    Public Sub fill_DGV()
        DGV.Columns.Clear()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' The alternating row colour is the form colour darkened by 10 in each channel. For
        ' example, a back colour of (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Call Create_DGV_Column()
        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Dim mDataset As DataSet
        Dim str As String
        Dim sql_connection As New OleDbConnection
        sql_connection.ConnectionString = CompanyModule.connectionString
        sql_connection.Open()
        str = String.Empty
        ' The join needs a matching chargesgroup row, so only charges whose gcode equals a group
        ' id are listed. The rows are ordered by charge name.
        str = "select c.*,g.gname from charges as c,chargesgroup as g where g.id=c.gcode order by cname"
        Dim sqlComm As New OleDbDataAdapter(str, sql_connection)
        mDataset = New DataSet
        sqlComm.Fill(mDataset, "cons")
        sql_connection.Close()
        For Each r As DataRow In mDataset.Tables("cons").Rows
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = r("id")
            DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = r("cname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("group").Value = r("gname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("rateedit").Value = r("redit")
            DGV.Rows(DGV.Rows.Count - 1).Cells("rate").Value = r("rate")
            DGV.Rows(DGV.Rows.Count - 1).Cells("dis").Value = r("dis")
            DGV.Rows(DGV.Rows.Count - 1).Cells("dismax").Value = r("disMax")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch1").Value = r("ch1")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch2").Value = r("ch2")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch3").Value = r("ch3")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch4").Value = r("ch4")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch5").Value = r("ch5")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch6").Value = r("ch6")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch7").Value = r("ch7")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch8").Value = r("ch8")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch9").Value = r("ch9")
            DGV.Rows(DGV.Rows.Count - 1).Cells("ch10").Value = r("ch10")
        Next
        DGV.Refresh()
        ' Selects the last row, then calls DGV_SelectionChanged directly so the detail panel and
        ' rate grid are filled even when setting CurrentCell raises no selection event.
        If DGV.RowCount > 0 Then DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
        Call DGV_SelectionChanged(DGV, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Builds one row per room type, sorted by name, with a running serial number, the hidden room
    ''' type id in rtcode, and a starting rate of 0.00. Columns are added without clearing, so this
    ''' runs once, from Load.
    ''' </summary>
    Public Sub fill_RateDGV()
        RateDGV.Columns.Add("sno", "")
        RateDGV.Columns.Add("rtcode", "")
        RateDGV.Columns.Add("name", "")
        RateDGV.Columns.Add("rate", "")
        For i = 0 To RateDGV.Columns.Count - 1
            RateDGV.Columns(i).Visible = False
        Next

        Dim i2 As Integer = -1
        i2 = i2 + 1
        RateDGV.Columns("sno").DisplayIndex = i2
        RateDGV.Columns("sno").Width = 50
        RateDGV.Columns("sno").Visible = True
        RateDGV.Columns("sno").HeaderText = "SN"
        RateDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        i2 = i2 + 1
        RateDGV.Columns("name").DisplayIndex = i2
        RateDGV.Columns("name").Width = 186
        RateDGV.Columns("name").Visible = True
        RateDGV.Columns("name").HeaderText = "Room Type"
        RateDGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        i2 = i2 + 1
        RateDGV.Columns("rate").DisplayIndex = i2
        RateDGV.Columns("rate").Width = 100
        RateDGV.Columns("rate").Visible = True
        RateDGV.Columns("rate").HeaderText = "Rate"
        RateDGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        RateDGV.AllowUserToAddRows = False
        ' Cells cannot be typed into. A rate changes only when a value is entered in txtRoomRate
        ' and Enter is pressed.
        RateDGV.EditMode = DataGridViewEditMode.EditProgrammatically
        RateDGV.RowHeadersVisible = False

        Dim str As String
        Dim Sql_Connection As New Data.OleDb.OleDbConnection
        Sql_Connection.ConnectionString = CompanyModule.connectionString
        Sql_Connection.Open()
        str = "select * from roomtype order by rtname"
        Dim dScmd As New OleDbDataAdapter(str, Sql_Connection)
        Dim mDataSet As New DataSet
        dScmd.Fill(mDataSet, "cons")
        Sql_Connection.Close()
        Dim Sno As Integer = 0
        For Each r As DataRow In mDataSet.Tables("cons").Rows
            RateDGV.Rows.Add()
            Sno = Sno + 1
            RateDGV.Rows(RateDGV.Rows.Count - 1).Cells("sno").Value = Sno
            RateDGV.Rows(RateDGV.Rows.Count - 1).Cells("name").Value = r("rtname")
            RateDGV.Rows(RateDGV.Rows.Count - 1).Cells("rtcode").Value = r("id")
            RateDGV.Rows(RateDGV.Rows.Count - 1).Cells("rate").Value = "0.00"
        Next

    End Sub
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Module1.loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies the current charge row into the detail panel, then loads the rate grid. Every rate is
    ''' first set to 0.00, and then each row reads the column ch plus its rtcode.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        ' With On Error Resume Next, a failing line is skipped and the next one runs. For example,
        ' when no row is current, each line that reads CurrentRow is passed over and the fields
        ' keep their old values.
        On Error Resume Next
        txtChName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value
        txtRateEdit.Text = DGV.Item("rateedit", DGV.CurrentRow.Index).Value
        txtRateComm.Text = DGV.Item("rate", DGV.CurrentRow.Index).Value
        txtDisAllow.Text = DGV.Item("dis", DGV.CurrentRow.Index).Value
        txtMaxDis.Text = DGV.Item("dismax", DGV.CurrentRow.Index).Value
        cmbGroup.Text = DGV.Item("group", DGV.CurrentRow.Index).Value
        For i = 0 To RateDGV.Rows.Count - 1
            RateDGV.Rows(i).Cells("rate").Value = "0.00"
        Next
        For j = 0 To RateDGV.Rows.Count - 1
            ' For example, a room type with id 3 reads column ch3. A stored value of 250 is shown
            ' as "250.00". Val turns text that is not numeric into 0.
            Dim ch As String = "ch" & RateDGV.Rows(j).Cells("rtcode").Value
            RateDGV.Rows(j).Cells("rate").Value = Format(Val(DGV.Item(ch, DGV.CurrentRow.Index).Value), "0.00")
        Next
    End Sub
#End Region
#Region "textbox property"
    ''' <summary>
    ''' Gives detail fields and combo boxes a dark green background while focused, and returns them
    ''' to bisque on leave.
    ''' </summary>
    Private Sub txtAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChName.Enter, txtDisAllow.Enter, txtMaxDis.Enter, txtRoomRate.Enter, txtRateComm.Enter, cmbGroup.Enter, cmbRoomType.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChName.Leave, txtDisAllow.Leave, txtMaxDis.Leave, txtRoomRate.Leave, txtRateComm.Leave, cmbGroup.Leave, cmbRoomType.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    ''' <summary>
    ''' Character 27 is Escape. Pressing it in any of these text boxes leaves the form the same way
    ''' Exit does.
    ''' </summary>
    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChName.KeyPress, txtDisAllow.KeyPress, txtMaxDis.KeyPress, txtRoomRate.KeyPress, txtRateComm.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Module1.loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves forward through name, rate edit, rate, discount allowed, maximum discount,
    ''' group, and then the add-rate button. Up moves back one field.
    ''' </summary>
    Private Sub txtChName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChName.KeyDown
        If e.KeyCode = Keys.Enter Then txtRateEdit.Focus()
    End Sub
    Private Sub txtRateEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRateEdit.KeyDown
        ' The key is passed to setupmodule.ChangeTextForAll with the choice list "Yes,No" before
        ' the Enter and Up navigation runs. The same is done for the discount-allowed field.
        Call setupmodule.ChangeTextForAll(Me, e.KeyCode, txtRateEdit, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtRateComm.Focus()
        If e.KeyCode = Keys.Up Then txtChName.Focus()
    End Sub
    Private Sub txtRateComm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRateComm.KeyDown
        If e.KeyCode = Keys.Enter Then txtDisAllow.Focus()
        If e.KeyCode = Keys.Up Then txtRateEdit.Focus()
    End Sub
    Private Sub txtDisAllow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisAllow.KeyDown
        Call setupmodule.ChangeTextForAll(Me, e.KeyCode, txtDisAllow, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtMaxDis.Focus()
        If e.KeyCode = Keys.Up Then txtRateComm.Focus()
    End Sub
    Private Sub txtMaxDis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxDis.KeyDown
        If e.KeyCode = Keys.Enter Then cmbGroup.Focus()
        If e.KeyCode = Keys.Up Then txtDisAllow.Focus()
    End Sub
    Private Sub cmbGroup_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbGroup.KeyDown
        If e.KeyCode = Keys.Enter Then btnRateAdd.Focus()
    End Sub
    ''' <summary>
    ''' Writes the detail panel to the charges table: an insert in add mode, or an update of the
    ''' selected row in edit mode. In both cases every ch column is first written as 0, and then
    ''' each room type's rate from the rate grid is written into its own column.
    ''' </summary>
    Public Sub Add_Charges()
        ' Edit mode needs a selected row to know which id to update. Add mode does not, because it
        ' creates its own id.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub
        Dim str As String = String.Empty
        Dim dtSet As DataSet
        Dim sql_connection As New OleDbConnection
        sql_connection.ConnectionString = CompanyModule.connectionString
        sql_connection.Open()

        ' The group is stored by id, found from the text shown in cmbGroup. A name with no match
        ' stores gcode 0, and the join in fill_DGV then leaves that charge out of the grid.
        str = "select id from chargesgroup where gname=? "
        Dim sqlComm As New OleDbDataAdapter(str, sql_connection)
        sqlComm.SelectCommand.Parameters.AddWithValue("@gname", cmbGroup.Text)
        dtSet = New DataSet
        sqlComm.Fill(dtSet, "cons")
        If dtSet.Tables("cons").Rows.Count > 0 Then
            myGcode = Val(dtSet.Tables("cons").Rows(0)("id").ToString)
        Else
            myGcode = 0
        End If

        If meAdd_Edit = "add" Then
            ' The new id is one more than the highest existing id. For example, a top id of 17
            ' gives 18, and an empty table gives 1.
            str = "select top 1 id from charges order by id DESC"
            sqlComm = New OleDbDataAdapter(str, sql_connection)
            dtSet = New DataSet
            sqlComm.Fill(dtSet, "cons")
            If dtSet.Tables("cons").Rows.Count > 0 Then
                myId = Val(dtSet.Tables("cons").Rows(0)("id").ToString) + 1
            Else
                myId = 1
            End If
            ' OleDb parameters are matched by position, not by name. The 18 AddWithValue calls
            ' must follow the order of the 18 placeholders exactly. The name is stored in upper
            ' case, the rate passes through Val, and the maximum discount is sent as entered text.
            str = "insert into charges([id] ,edate ,cname ,gcode ,redit ,rate ,dis ,dismax ,ch1 ,ch2 ,ch3 ,ch4 ,ch5 ,ch6 ,ch7 ,ch8 ,ch9 ,ch10 ) values(? ,? ,? ,? ,? ,? ,? ,? ,? ,?,? ,? ,? ,? ,?,? ,? ,? )"
            Dim sqlcomm1 As New OleDbCommand
            sqlcomm1.Connection = sql_connection
            sqlcomm1.CommandText = str
            sqlcomm1.Parameters.AddWithValue("@id", myId)
            sqlcomm1.Parameters.AddWithValue("@edate", Today.Date)
            sqlcomm1.Parameters.AddWithValue("@cname", UCase(txtChName.Text))
            sqlcomm1.Parameters.AddWithValue("@gcode", myGcode)
            sqlcomm1.Parameters.AddWithValue("@redit", txtRateEdit.Text)
            sqlcomm1.Parameters.AddWithValue("@rate", Val(txtRateComm.Text))
            sqlcomm1.Parameters.AddWithValue("@dis", txtDisAllow.Text)
            sqlcomm1.Parameters.AddWithValue("@dismax", txtMaxDis.Text)
            sqlcomm1.Parameters.AddWithValue("@ch1", 0)
            sqlcomm1.Parameters.AddWithValue("@ch2", 0)
            sqlcomm1.Parameters.AddWithValue("@ch3", 0)
            sqlcomm1.Parameters.AddWithValue("@ch4", 0)
            sqlcomm1.Parameters.AddWithValue("@ch5", 0)
            sqlcomm1.Parameters.AddWithValue("@ch6", 0)
            sqlcomm1.Parameters.AddWithValue("@ch7", 0)
            sqlcomm1.Parameters.AddWithValue("@ch8", 0)
            sqlcomm1.Parameters.AddWithValue("@ch9", 0)
            sqlcomm1.Parameters.AddWithValue("@ch10", 0)
            sqlcomm1.ExecuteNonQuery()
            ' A parameter cannot name a column, so each room type's column name is built into the
            ' SQL text, one UPDATE per rate-grid row. A room type id outside 1 to 10 would name a
            ' column that is not among ch1 to ch10.
            For i = 0 To RateDGV.Rows.Count - 1
                Dim ch As String = "ch" & RateDGV.Item("rtcode", i).Value
                str = "update charges set " & ch & "=? where id=?"
                Dim sqlcomm2 As New OleDbCommand
                sqlcomm2.Connection = sql_connection
                sqlcomm2.CommandText = str
                sqlcomm2.Parameters.AddWithValue("@rate", Val(RateDGV.Item("rate", i).Value))
                sqlcomm2.Parameters.AddWithValue("@id", myId)
                sqlcomm2.ExecuteNonQuery()
            Next
        Else
            ' myId is read back from the selected row's hidden code column, so the update rewrites
            ' [id] with the same value it already holds.
            myId = Val(DGV.Item("code", DGV.CurrentRow.Index).Value)
            str = "update charges set [id]=? ,edate=? ,cname=? ,gcode=? ,redit=? ,rate=? ,dis=? ,dismax=? ,ch1=? ,ch2=? ,ch3=? ,ch4=? ,ch5=? ,ch6=? ,ch7=? ,ch8=? ,ch9=? ,ch10=?  where id=?"
            Dim sqlcomm1 As New OleDbCommand
            sqlcomm1.Connection = sql_connection
            sqlcomm1.CommandText = str
            sqlcomm1.Parameters.AddWithValue("@id", myId)
            sqlcomm1.Parameters.AddWithValue("@edate", Today.Date)
            sqlcomm1.Parameters.AddWithValue("@cname", UCase(txtChName.Text))
            sqlcomm1.Parameters.AddWithValue("@gcode", myGcode)
            sqlcomm1.Parameters.AddWithValue("@redit", txtRateEdit.Text)
            sqlcomm1.Parameters.AddWithValue("@rate", Val(txtRateComm.Text))
            sqlcomm1.Parameters.AddWithValue("@dis", txtDisAllow.Text)
            sqlcomm1.Parameters.AddWithValue("@dismax", txtMaxDis.Text)
            sqlcomm1.Parameters.AddWithValue("@ch1", 0)
            sqlcomm1.Parameters.AddWithValue("@ch2", 0)
            sqlcomm1.Parameters.AddWithValue("@ch3", 0)
            sqlcomm1.Parameters.AddWithValue("@ch4", 0)
            sqlcomm1.Parameters.AddWithValue("@ch5", 0)
            sqlcomm1.Parameters.AddWithValue("@ch6", 0)
            sqlcomm1.Parameters.AddWithValue("@ch7", 0)
            sqlcomm1.Parameters.AddWithValue("@ch8", 0)
            sqlcomm1.Parameters.AddWithValue("@ch9", 0)
            sqlcomm1.Parameters.AddWithValue("@ch10", 0)
            ' This last positional value fills the WHERE id=? placeholder, after the 18 values for
            ' the SET list.
            sqlcomm1.Parameters.AddWithValue("@code", DGV.Item("code", DGV.CurrentRow.Index).Value)
            sqlcomm1.ExecuteNonQuery()
            For i = 0 To RateDGV.Rows.Count - 1
                Dim ch As String = "ch" & RateDGV.Item("rtcode", i).Value
                str = "update charges set " & ch & "=? where id=?"
                Dim sqlcomm2 As New OleDbCommand
                sqlcomm2.Connection = sql_connection
                sqlcomm2.CommandText = str
                sqlcomm2.Parameters.AddWithValue("@rate", Val(RateDGV.Item("rate", i).Value))
                sqlcomm2.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
                sqlcomm2.ExecuteNonQuery()
            Next
        End If
        sql_connection.Close()
    End Sub

    ''' <summary>
    ''' Unlocks the room type and rate inputs so a single rate can be entered into the rate grid;
    ''' pressing Enter in the room type box moves on to the rate.
    ''' </summary>
    Private Sub btnRateAdd_Click(sender As Object, e As EventArgs) Handles btnRateAdd.Click
        cmbRoomType.Enabled = True
        txtRoomRate.Enabled = True
        cmbRoomType.Focus()

    End Sub

    Private Sub btnRateDel_Click(sender As Object, e As EventArgs) Handles btnRateDel.Click

    End Sub

    Private Sub cmbRoomType_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbRoomType.KeyDown
        If e.KeyCode = Keys.Enter Then txtRoomRate.Focus()
    End Sub

    ''' <summary>
    ''' Enter looks up the room type id for the name in cmbRoomType and writes the typed rate,
    ''' formatted to two decimals, into the matching rate-grid row. For example, 150 for a type with
    ''' id 2 shows "150.00" in the rtcode-2 row. Nothing reaches the database until Save.
    ''' </summary>
    Private Sub txtRoomRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRoomRate.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Sql_Connection As New Data.OleDb.OleDbConnection
            Sql_Connection.ConnectionString = CompanyModule.connectionString
            Sql_Connection.Open()
            Dim str As String = String.Empty
            str = "select id from roomtype where rtname=? "
            Dim dScmd As New OleDbDataAdapter(str, Sql_Connection)
            dScmd.SelectCommand.Parameters.AddWithValue("@rtname", cmbRoomType.Text)
            Dim mDataSet As New DataSet
            dScmd.Fill(mDataSet, "cons")
            Sql_Connection.Close()
            If mDataSet.Tables("cons").Rows.Count > 0 Then
                myRTCode = Val(mDataSet.Tables("cons").Rows(0)("id").ToString)
            Else
                myRTCode = 0
            End If
            ' A name with no roomtype match leaves myRTCode at 0, so no row is changed unless some
            ' row has rtcode 0. Focus then returns to the room type box, ready for the next entry.
            For i = 0 To RateDGV.Rows.Count - 1
                If Val(RateDGV.Item("rtcode", i).Value) = myRTCode Then
                    RateDGV.Rows(i).Cells("rate").Value = Format(Val(txtRoomRate.Text), "0.00")
                End If
            Next
            cmbRoomType.Focus()
        End If
    End Sub
#End Region
End Class
