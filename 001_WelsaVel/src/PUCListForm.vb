' Shows PUC records in a grid, optionally filtered by fuel type, and can hand a chosen record back
' to PUCForm. On load the form centres itself and fills the grid from the puc table. meLoadAs
' decides what Exit, Escape and Enter do: "edit" returns to the main form, and "template"
' re-enables PUCForm and lets Enter pass the selected PUC number to it. myType is read only while
' loading, so it must be set before the form is shown.
Imports System.Data
Imports System.Data.OleDb
Public Class PUCListForm
    Public meLoadAs As String
    Public meCallFrom As Form
    Public myType As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub PUCListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        LoadList()
    End Sub
    Private Sub LoadList()
        Dim cn As New OleDbConnection
        Try
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select pucText,vehicleno,cname,Cmobile from puc "
        ' A Nothing myType lists every row; "DIESEL" keeps diesel rows, and any other value keeps
        ' all non-diesel rows.
        If myType IsNot Nothing Then
            If myType = "DIESEL" Then
                cmd.CommandText += " WHERE fueltype='DIESEL' "
            Else
                cmd.CommandText += " WHERE fueltype<>'DIESEL' "
            End If
        End If
        cmd.CommandText += " order by puctext desc"
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(dt)
        Dim dv As New DataView
        dv = New DataView(dt, "", "puctext desc", DataViewRowState.CurrentRows)
        DGV.DataSource = dv
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, Setting.FontLedger, Color.Blue, Color.Blue, Color.White, 4)
        ' Alternating rows are 10 units darker per channel, so a back colour of (240,240,240)
        ' gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.Left = 0
        DGV.Width = Me.Width
        DGV.Top = lblTitle.Height
        DGV.ColumnHeadersVisible = True
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single
        ' These names must match the SELECT columns; "cmobile" still finds "Cmobile" because
        ' column lookup by name ignores case.
        DGV.Columns("puctext").HeaderText = "PUC NUMBER"
        DGV.Columns("puctext").Width = 250
        DGV.Columns("vehicleno").HeaderText = "VEHICLE NO."
        DGV.Columns("vehicleno").Width = 150
        DGV.Columns("cname").HeaderText = "CUSTOMER NAME"
        DGV.Columns("cname").Width = 150
        DGV.Columns("cmobile").HeaderText = "MOBILE"
        DGV.Columns("cmobile").Width = 150
        DGV.Focus()
        Finally
            ' The connection is disposed even if the query or grid setup throws.
            cn.Dispose()
        End Try
    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' For any other meLoadAs value, Exit does nothing.
        If meLoadAs = "edit" Then
            ShadowForm3.Close()
            Me.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf meLoadAs = "template" Then
            ShadowForm3.Close()
            Me.Close()
            PUCForm.Enabled = True
            PUCForm.txtVehicleNo.Focus()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meLoadAs = "template" AndAlso DGV.CurrentRow IsNot Nothing Then
                PUCForm.Get_Grid(DGV.Item("puctext", DGV.CurrentRow.Index).Value)
                Close()
                ShadowForm3.Close()
                PUCForm.Enabled = True
                PUCForm.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape reuses the Exit logic, so it behaves the same in both modes.
            btnExit_Click(btnExit, New EventArgs())
        End If
    End Sub
End Class
