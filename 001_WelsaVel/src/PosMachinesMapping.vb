' Shows the links between ledgers and POS machine serial numbers in a grid and lets the user add
' or delete them. GetData copies dtPosMappings, drops its audit columns and fills a ledger-name
' column from dtLedger; ShowData then binds the result and styles the grid. Adding uses an
' embedded AddMappingForm panel whose buttons are wired to this form's handlers. The ledger and
' machine choices reach that panel through MyLedgername and MySerialNo. Inserts and deletes run on
' a worker through Task.Run, and each success calls ShowData again to rebuild the grid.
Imports System.Data.OleDb
Imports WelsaVel.Module1
Imports WelsaVel.EncryptDecrypt
Imports WelsaVel.CompanyModule

Public Class PosMachinesMapping

    Public MeLoadFrom As String = String.Empty
    Public MyLedId As String = String.Empty
    Public MyPosType As String = String.Empty
    ''' <summary>
    ''' The setters of MySerialNo and MyLedgername also write into NewMachine's labels, so a
    ''' NewMachine instance must exist whenever these are assigned.
    ''' </summary>
    Private _mySerialNo As String = String.Empty
    Private _myLedgername As String = String.Empty
    Public NewMachine As New AddMappingForm
    ''' <summary>
    ''' Shared between the worker-thread methods and the grid binding in ShowData; GetData,
    ''' Insert_PosMapping and Delete_PosMapping each replace it with a new table.
    ''' </summary>
    Dim dt As DataTable = New DataTable

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Property MyLedgername As String
        Get
            Return _myLedgername
        End Get
        Set(value As String)
            _myLedgername = value
            ' Keeps the panel's ledger label in step with the stored name, so a ledger chosen
            ' elsewhere shows on the open panel.
            NewMachine.LblLedgerName.Text = value
        End Set
    End Property

    Public Property MySerialNo As String
        Get
            Return _mySerialNo
        End Get
        Set(value As String)
            _mySerialNo = value
            NewMachine.LblMachine.Text = value
        End Set
    End Property

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Enter is deliberately ignored, Escape reuses the title bar close logic, and Delete
        ' removes the mapping in the current row.
        If e.KeyCode = Keys.Enter Then

        ElseIf e.KeyCode = Keys.Escape Then
            TitleBar1.BtnClose.PerformClick()
        ElseIf e.KeyCode = Keys.Delete Then
            Delete_PosMapping()
        End If
    End Sub

    Private Sub BtnAddNew_Click(sender As Object, e As EventArgs) Handles BtnAddNew.Click
        ' The old panel is removed and disposed, and a fresh one is built, so each panel button
        ' has exactly one handler. The three values are reset only after the new panel exists, so
        ' their setters clear the new panel's labels.
        Me.Controls.Remove(NewMachine)
        NewMachine.Dispose()
        NewMachine = New AddMappingForm
        MyLedId = String.Empty
        MySerialNo = String.Empty
        MyLedgername = String.Empty
        AddHandler NewMachine.BtnCancle.Click, AddressOf BtnCancel_Click
        AddHandler NewMachine.BtnSave.Click, AddressOf BtnSave_Click
        AddHandler NewMachine.BtnLedger.Click, AddressOf BtnLedger_Click
        AddHandler NewMachine.BtnMachine.Click, AddressOf BtnMachine_Click
        Me.Controls.Add(NewMachine)
        NewMachine.BringToFront()
        ' Centres the panel; for example, a form 1000 wide with a panel 400 wide gives Left = 300.
        NewMachine.Left = (Me.Width - NewMachine.Width) / 2
        NewMachine.Top = (Me.Height - NewMachine.Height) / 2
        NewMachine.Show()
        ' The list stays disabled while the panel is open; BtnCancel_Click and BtnSave_Click
        ' enable it again.
        TableMain.Enabled = False
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        ' Closing only happens when the form was opened with MeLoadFrom set to "mainform"; for any
        ' other value the close button does nothing.
        If MeLoadFrom = "mainform" Then
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub

    Private Sub PosMachinesMapping_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2
        Me.Width = mainwidth
        TitleBar1.LblTitle.Text = "POS Machines Mapping List"
        ' Wired here because the close button belongs to the TitleBar1 control rather than to this
        ' form.
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
        ShowData()
    End Sub

    Private Function GetData() As Boolean
        ' Returns True once the table is built. On any exception it calls
        ' CreateTable_PosMachinesMappings and returns False.
        GetData = False
        dt = New DataTable
        Try
            dataTable_PosMachines()
            dt = dtPosMappings.Copy
            ' The audit columns are dropped so that they never reach the grid.
            dt.Columns.Remove("edate")
            dt.Columns.Remove("cmp")
            dt.Columns.Remove("ceby")
            dt.Columns.Remove("cedt")
            dt.Columns.Remove("cmby")
            dt.Columns.Remove("cmdt")
            dt.Columns.Add("lname", GetType(String))
            dt.Columns("lname").DefaultValue = String.Empty
            If dt.Rows.Count > 0 Then
                For Each ro As DataRow In dt.Rows
                    ' Matches each mapping's ledid against ledger ids. For example, ledid 12
                    ' selects rows with id='12'. If several rows match, the last one wins; if none
                    ' match, lname keeps its default.
                    Dim drr As DataRow() = dtLedger.Select("id='" & ro("ledid") & "' ")
                    For Each r As DataRow In drr
                        ro("lname") = r("lname")
                    Next
                Next
            End If
            GetData = True
        Catch ex As Exception
            Call CreateTable_PosMachinesMappings()
        End Try
    End Function

    Private Sub BtnLedger_Click(sender As Object, e As EventArgs)
        ' The ledger picker is opened with this code, trimmed, through saveformload.
        real = "C2"
        ShadowForm.Close()
        ShadowForm.Show()
        ' Each opened ledger form takes the next slot in newLedgerForm and is told this form's
        ' name through meLoadAs and meLoadFrom.
        ledIndex += 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = Me.Name
        newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
        ' The form stays disabled while the ledger picker is open.
        [Enabled] = False
    End Sub

    Private Sub BtnMachine_Click(sender As Object, e As EventArgs)
        ' PosMachineList receives this form's name and opens while this form is disabled.
        Me.Enabled = False
        PosMachineList.MeLoadFrom = Me.Name
        PosMachineList.Show()
        PosMachineList.DGV.Focus()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs)
        NewMachine.Visible = False
        TableMain.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs)
        ' Both a ledger id and a serial number are required; the POS type taken from ComboBox1 is
        ' not checked.
        If MyLedId = String.Empty OrElse MySerialNo = String.Empty Then
            WavesMessageBox.Show("Select a ledger and a machine.")
            Return
        End If
        Save_PosMapping()
        NewMachine.Visible = False
        TableMain.Enabled = True
        DGV.Focus()
    End Sub

    Private Function Insert_PosMapping(machine As PosPayModels.PosMapping) As Boolean
        Insert_PosMapping = False
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        dt = New DataTable
        Dim cmd As New OleDbCommand
        Try
            cn.Open()
            cmd = New OleDbCommand
            With cmd
                .Connection = cn
                ' OleDb binds "?" placeholders by the order in which parameters are added, not by
                ' name, so the AddWithValue calls must follow the column list.
                .CommandText = "insert into PosMacnMapping(ledid,serialno,postype,cmp,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?)"
                .Parameters.AddWithValue("ledid", machine.Ledid)
                .Parameters.AddWithValue("serialno", machine.Serialno)
                .Parameters.AddWithValue("postype", machine.Postype)
                ' Creation audit values are stored encrypted, and the modification fields start as
                ' empty strings.
                .Parameters.AddWithValue("cmp", EncryptData(My.Computer.Name))   'computer Name
                .Parameters.AddWithValue("ceby", EncryptData(currentuserNAME))
                .Parameters.AddWithValue("cedt", EncryptData(GetCeDate))
                .Parameters.AddWithValue("cmby", "")
                .Parameters.AddWithValue("cmdt", "")
                .ExecuteNonQuery()
            End With
            ' True only when ExecuteNonQuery raised no exception; on failure the error text goes
            ' to a message box.
            Insert_PosMapping = True
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try
        ' Runs after the Try block, so the connection is closed whether or not the insert failed.
        cn.Close()
    End Function

    Private Function Delete_PosMapping(id As Double) As Boolean
        Delete_PosMapping = False
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        dt = New DataTable
        Dim cmd As New OleDbCommand
        Try
            cn.Open()
            cmd = New OleDbCommand
            With cmd
                .Connection = cn
                .CommandText = "delete from PosMacnMapping where id=?"
                ' The parameter name does not matter here, because OleDb binds by position to the
                ' single "?" for id.
                .Parameters.AddWithValue("ledid", id)
                .ExecuteNonQuery()
            End With
            Delete_PosMapping = True
        Catch ex As Exception
            WavesMessageBox.Show(ex.Message)
        End Try
        cn.Close()
    End Function

    Private Async Sub ShowData()
        Call FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Calibri", Color.Navy, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are 10 darker in each colour channel; for example, a back colour of
        ' (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.RowTemplate.Height = 35
        ' GetData runs on the thread pool, and the column setup below runs only when it returns
        ' True.
        If Await Task.Run(Function() GetData) = True Then
            DGV.DataSource = dt
            DGV.Columns("id").Visible = False
            DGV.Columns("ledid").Visible = False

            DGV.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("lname").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            DGV.Columns("lname").HeaderText = "Ledger"
            DGV.Columns("lname").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("lname").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)
            ' Display order is Ledger, then Machine Serial Number, then Type. The id and ledid
            ' columns stay bound but hidden.
            DGV.Columns("lname").DisplayIndex = 0

            DGV.Columns("serialno").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("serialno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("serialno").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            DGV.Columns("serialno").HeaderText = "Machine Serial Number"
            DGV.Columns("serialno").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("serialno").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)
            DGV.Columns("serialno").DisplayIndex = 1

            DGV.Columns("postype").Width = 200
            DGV.Columns("postype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("postype").DefaultCellStyle.Padding = New Padding(10, 0, 0, 0)
            DGV.Columns("postype").HeaderText = "Type"
            DGV.Columns("postype").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("postype").HeaderCell.Style.Padding = New Padding(10, 0, 0, 0)
            DGV.Columns("postype").DisplayIndex = 2
            DGV.ColumnHeadersVisible = True
            With DGV.ColumnHeadersDefaultCellStyle
                .Font = New Font("Calibri", 18, FontStyle.Bold)
                .ForeColor = Color.Black
            End With
            DGV.ColumnHeadersHeight = 100
        End If
        ' An empty list, including the empty table left by a failed load, opens the add panel
        ' straight away.
        If dt.Rows.Count = 0 Then
            BtnAddNew.PerformClick()
        End If
    End Sub

    Private Async Sub Save_PosMapping()
        ' Builds the record from the chosen ledger id, serial number and combo text. It inserts on
        ' a worker and reloads the grid only if the insert succeeded.
        Dim machine As New PosPayModels.PosMapping
        machine.Ledid = MyLedId
        machine.Serialno = MySerialNo
        machine.Postype = NewMachine.ComboBox1.Text
        If Await Task.Run(Function() Insert_PosMapping(machine)) = True Then
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' All three checks must pass before anything is deleted. Exceptions reaching this Sub are
    ''' swallowed.
    ''' </summary>
    Private Async Sub Delete_PosMapping()
        Try
            If DGV.Columns.Count > 0 Then
                If DGV.Rows.Count > 0 Then
                    If DGV.CurrentRow IsNot Nothing Then
                        ' The hidden id cell of the current row is converted to Double, and the
                        ' row is deleted without confirmation. The grid is reloaded on success.
                        Dim id As Double = DGV("id", DGV.CurrentRow.Index).Value
                        If Await Task.Run(Function() Delete_PosMapping(id)) = True Then
                            ShowData()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
