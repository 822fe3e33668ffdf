' Lists POS machine records from the PosMachines table in a grid and lets the user add or delete
' them through an overlay panel. ShowData runs GetData on a background task, binds the shared
' DataTable and styles the columns. BtnAddNew_Click builds a fresh NewPosMachine panel whose Save
' button leads to Save_PosMachine, then Insert_PosMAchine, then ShowData again. When MeLoadFrom is
' "PosMachinesMapping", Enter and Close hand control back to that form instead of the main form.
Imports System.Data.OleDb
Imports System.Threading.Tasks
Public Class PosMachineList
    ''' <summary>
    ''' A caller sets this to "PosMachinesMapping" to use the grid as a picker that returns a serial
    ''' number. The default empty value means the list works on its own.
    ''' </summary>
    Public MeLoadFrom As String = String.Empty
    Dim NewMachine As New NewPosMachine
    ''' <summary>
    ''' Holds the grid's data. GetData fills it on a background task and ShowData binds it
    ''' afterwards, and each database helper replaces it with a new empty table first.
    ''' </summary>
    Private dt As New DataTable

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add an MDI parent form.
        Me.MdiParent = MainMdi

        ' Show the main form.
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region "Handling Keys"
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter does something only in picker mode. It copies the current row's serialno into
            ' PosMachinesMapping, re-enables that form, focuses its combo box and closes this
            ' list. Otherwise the key does nothing.
            If MeLoadFrom = "PosMachinesMapping" Then
                PosMachinesMapping.MySerialNo = DGV.Item("serialno", DGV.CurrentRow.Index).Value
                PosMachinesMapping.Enabled = True
                PosMachinesMapping.NewMachine.ComboBox1.Focus()
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            TitleBar1.BtnClose.PerformClick()
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 Then
            BtnAddNew.PerformClick()
            Exit Sub
        ElseIf e.KeyCode = Keys.Delete Then
            reply = WavesMessageBox.Show("You are going to Delete, Are you Sure?", "Confirm", MessageBoxButtons.YesNo)
            If reply = MsgBoxResult.Yes Then
                ' DeleteData returns True whenever the command runs without an exception, so an id
                ' that matches no row is still reported as deleted.
                If DeleteData(DGV.Item("id", DGV.CurrentRow.Index).Value) Then
                    WavesMessageBox.Show("Deleted Successfuly!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloads the grid so the removed row disappears.
                    ShowData()
                Else
                    WavesMessageBox.Show("Not Deleted", "Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub
#End Region
#Region "AddNew"
    Private Sub BtnAddNew_Click(sender As Object, e As EventArgs) Handles BtnAddNew.Click
        ' Removes and disposes the previous panel, so each Add New starts from a blank
        ' NewPosMachine with only one set of handlers.
        Me.Controls.Remove(NewMachine)
        NewMachine.Dispose()
        NewMachine = New NewPosMachine
        ' A new panel instance has new buttons, so its Cancel and Save must be wired again on
        ' every open.
        AddHandler NewMachine.BtnCancel.Click, AddressOf BtnCancel_Click
        AddHandler NewMachine.BtnSave.Click, AddressOf BtnSave_Click
        Me.Controls.Add(NewMachine)
        NewMachine.BringToFront()
        ' Centres the panel in the form. For example, a form 800 wide and a panel 400 wide give
        ' Left = 200.
        NewMachine.Left = (Me.Width - NewMachine.Width) / 2
        NewMachine.Top = (Me.Height - NewMachine.Height) / 2
        NewMachine.Show()
        ' Locks the grid area while the panel is open. BtnCancel_Click and BtnSave_Click unlock
        ' it.
        TableMain.Enabled = False
    End Sub
#End Region
#Region "Titlebar Button Close and Minimize"
    ''' <summary>
    ''' Attached to the title bar's close button in PosMachineList_Load. In picker mode it returns
    ''' to the mapping form and skips restoring the main form.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        If MeLoadFrom = "PosMachinesMapping" Then
            PosMachinesMapping.Enabled = True
            PosMachinesMapping.NewMachine.ComboBox1.Focus()
            Me.Close()
            Exit Sub
        End If
        Me.Close()
        ' After closing, the main form is re-enabled and focused on its first button.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
#End Region
    Private Sub PosMachineList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = ((mainheight2 - Me.Height) / 2)
        TitleBar1.LblTitle.Text = "POS Machines"
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
        ShowData()
    End Sub
#Region "Getting Data and Grid"
    Private Function GetData() As Boolean
        Dim Success As Boolean = False
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' The connection opens before the Try, and the table is reset, so a failed query leaves dt
        ' empty.
        con.Open()
        Me.dt = New DataTable
        Dim Command As New OleDbCommand
        Try
            Command = New OleDbCommand
            Command.Connection = con
            Command.CommandText = "select id,serialno,imei,posby from PosMachines order by id "
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter(Command)
            da.Fill(dt)
            Success = True
        Catch ex As Exception
            ' If the select fails, WavesSelfDoctor.CreateTable_PosMachines is called and False is
            ' returned. ShowData then sees an empty table.
            WavesSelfDoctor.CreateTable_PosMachines()
        End Try
        con.Close()
        Return Success
    End Function
    Private Function DeleteData(id As Integer) As Boolean
        Dim Success As Boolean = False
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Me.dt = New DataTable
        Dim Command As New OleDbCommand
        Try
            Command = New OleDbCommand
            Command.Connection = con
            ' OleDb binds ? placeholders by position, so only the order of the parameters matters
            ' here.
            Command.CommandText = "delete from PosMachines where id=?"
            Command.Parameters.AddWithValue("@id", id)
            Command.ExecuteNonQuery()
            Success = True
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try
        con.Close()
        Return Success
    End Function
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs)
        NewMachine.Visible = False
        TableMain.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub BtnSave_Click(sender As Object, e As EventArgs)
        Save_PosMachine()
        NewMachine.Visible = False
        TableMain.Enabled = True
        DGV.Focus()
    End Sub
    Private Function Insert_PosMAchine(machine As PosPayModels.PosMachineInsert) As Boolean
        Dim Success As Boolean = False
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        dt = New DataTable
        Dim Command As New OleDbCommand
        Try
            Command = New OleDbCommand
            Command.Connection = con
            ' The fourteen ? placeholders are filled in the order of the AddWithValue calls below.
            ' That order must match the column list, because OleDb ignores the parameter names.
            Command.CommandText = "insert into PosMachines(BankBy,PosBy,edate,serialno,storeid,clientid,merchantPos,token,merchantid,imei,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            Command.Parameters.AddWithValue("BankBy", machine.Machine.BankBy)
            Command.Parameters.AddWithValue("PosBy", machine.Machine.PosBy)
            Command.Parameters.AddWithValue("edate", machine.Edate)
            Command.Parameters.AddWithValue("serialno", machine.Machine.Serialno)
            Command.Parameters.AddWithValue("storeid", machine.Machine.Storeid)
            Command.Parameters.AddWithValue("clientid", machine.Machine.Clientid)
            Command.Parameters.AddWithValue("merchantPOS", machine.Machine.MerchantPOS)
            Command.Parameters.AddWithValue("token", machine.Machine.Token)
            Command.Parameters.AddWithValue("merchantid", machine.Machine.Merchantid)
            Command.Parameters.AddWithValue("imei", machine.Machine.Imei)
            Command.Parameters.AddWithValue("ceby", machine.Ceby)
            Command.Parameters.AddWithValue("cedt", machine.Cedt)
            Command.Parameters.AddWithValue("cmby", machine.Cmby)
            Command.Parameters.AddWithValue("cmdt", machine.Cmdt)
            ' Any exception is shown to the user and turns the result into False, which stops
            ' Save_PosMachine from refreshing the grid.
            Command.ExecuteNonQuery()
            Success = True
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try
        con.Close()
        Return Success
    End Function

    Private Async Sub ShowData()

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Calibri", Color.Navy, Color.DarkGreen, Color.White, 6)
        ' Alternating rows are the form colour darkened by 10 on each channel. For example,
        ' BackColor (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV.RowTemplate.Height = 35
        ' New Task creates a task that has not started yet. Without Start, the Await below would
        ' never finish.
        Dim GetTask As New Task(Of Boolean)(Function() GetData())
        GetTask.Start()
        Dim ss As Boolean = False
        Try
            ' The await resumes on the UI thread, so binding and styling the grid happen safely
            ' after GetData has filled dt on the worker.
            ss = Await GetTask
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try
        If ss = True Then
            ' Columns are looked up by the names in the select, so renaming a selected column
            ' breaks this styling.
            DGV.DataSource = dt
            DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            '' First Column
            DGV.Columns("id").Width = 100
            Me.DGV.Columns("id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.DGV.Columns("id").HeaderText = "Sr."
            Me.DGV.Columns("id").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '' Second
            DGV.Columns("serialno").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.DGV.Columns("serialno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("serialno").HeaderText = "Machine Serial Number"
            Me.DGV.Columns("serialno").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            Me.DGV.Columns("serialno").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("serialno").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)

            '' Third
            DGV.Columns("imei").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.DGV.Columns("imei").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("imei").HeaderText = "Machine IMEI"
            Me.DGV.Columns("imei").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            Me.DGV.Columns("imei").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("imei").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)

            '' Fourth
            DGV.Columns("PosBy").Width = 250
            Me.DGV.Columns("PosBy").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("PosBy").HeaderText = "POS by"
            Me.DGV.Columns("PosBy").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            Me.DGV.Columns("PosBy").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DGV.Columns("PosBy").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)

            DGV.ColumnHeadersVisible = True
            With DGV.ColumnHeadersDefaultCellStyle
                .Font = New Font("Calibri", 18, FontStyle.Regular)
                .ForeColor = Color.Black
            End With
            DGV.ColumnHeadersHeight = 100

        End If

        ' An empty result opens the Add New panel automatically. This includes a failed load,
        ' because GetData leaves dt empty.
        If dt.Rows.Count = 0 Then BtnAddNew.PerformClick()
    End Sub

    ''' <summary>
    ''' Async Sub returns to BtnSave_Click at the first Await. The panel is therefore hidden before
    ''' the insert finishes, and the grid refreshes later only if it succeeds.
    ''' </summary>
    Private Async Sub Save_PosMachine()
        Dim SaveMachine As New PosPayModels.PosMachineInsert
        SaveMachine.Edate = Today.Date
        SaveMachine.Ceby = currentuserNAME
        SaveMachine.Cedt = GetCeDate()
        ' The bank is always this fixed value. Only the provider in PosBy depends on the switch:
        ' checked gives one value and unchecked the other.
        SaveMachine.Machine.BankBy = "YesBank"
        If NewMachine.SwitchBank.CheckState = CheckState.Checked Then
            SaveMachine.Machine.PosBy = "RazorPay"
        Else
            SaveMachine.Machine.PosBy = "PineLabs"
        End If

        SaveMachine.Machine.Serialno = NewMachine.TxtSerial.texts
        SaveMachine.Machine.Clientid = NewMachine.TxtClientID.texts
        SaveMachine.Machine.Storeid = NewMachine.TxtStoreId.texts
        SaveMachine.Machine.MerchantPOS = NewMachine.TxtMerchantPOS.texts
        SaveMachine.Machine.Token = NewMachine.TxtToken.texts
        ' Val reads the leading number in the text, so "12ab" gives 12 and text with no number
        ' gives 0.
        SaveMachine.Machine.Merchantid = Val(NewMachine.TxtMerchantID.texts)
        SaveMachine.Machine.Imei = NewMachine.TxtIMEI.texts

        ' SaveMachine is captured by the lambda and read on the worker thread once Start runs.
        Dim InsertTask As New Task(Of Boolean)(Function() Insert_PosMAchine(SaveMachine))
        InsertTask.Start()
        Dim ss As Boolean = False
        Try
            ss = Await InsertTask
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try

        If ss = True Then
            ShowData()
        End If


    End Sub

#End Region
End Class
