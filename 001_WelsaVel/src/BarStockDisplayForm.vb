' Shows the items table as a full-screen, read-only price board. When the form loads, it sizes
' itself borderless over the primary monitor and then calls LoadItems. LoadItems rebuilds the
' grid's four columns, reads every item row through OleDb ordered by bill name, and copies the
' three rate fields into coloured columns. Button1 closes the board.
Imports System.Data.OleDb
Public Class BarStockDisplayForm
    Private Sub BarStockDisplayForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting the size, maximizing, anchoring at the origin and removing the border together
        ' make the form cover the whole primary screen.
        Me.Size = SystemInformation.PrimaryMonitorSize
        Me.WindowState = FormWindowState.Maximized
        Me.Location = New Point(0, 0)
        Me.FormBorderStyle = FormBorderStyle.None
        DGV.ColumnHeadersVisible = False
        DGV.RowHeadersVisible = False
        LoadItems()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub LoadItems()
        ' Clearing first means a repeat call rebuilds the columns instead of adding a second set
        ' with the same names.
        DGV.Columns.Clear()
        With DGV
            .BorderStyle = BorderStyle.None
            .BackgroundColor = Color.Black
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .MultiSelect = False
            .ScrollBars = ScrollBars.None
            ' Combined with selection colours that match the normal colours, this leaves the grid
            ' display-only: cells cannot be edited by the user and a selected cell looks
            ' unselected.
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .DefaultCellStyle.ForeColor = Color.White
            .DefaultCellStyle.BackColor = Color.Black
            .DefaultCellStyle.SelectionBackColor = Color.Black
            .DefaultCellStyle.SelectionForeColor = Color.White
            .DefaultCellStyle.Font = New System.Drawing.Font("Courier New", 25, System.Drawing.FontStyle.Bold)
            .RowTemplate.Height = 50
        End With
        DGV.Columns.Add("billname", "")
        DGV.Columns("billname").DisplayIndex = 0
        ' The three value columns take 100 pixels each, so the name column gets whatever is left
        ' of the grid's current width. For example, a 1920-pixel grid leaves 1620 for names.
        DGV.Columns("billname").Width = DGV.Width - 300
        DGV.Columns.Add("high", "")
        DGV.Columns("high").DisplayIndex = 1
        DGV.Columns("high").Width = 100
        DGV.Columns("high").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("high").DefaultCellStyle.ForeColor = Color.Green
        DGV.Columns.Add("low", "")
        DGV.Columns("low").DisplayIndex = 2
        DGV.Columns("low").Width = 100
        DGV.Columns("low").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("low").DefaultCellStyle.ForeColor = Color.Red
        DGV.Columns.Add("rate", "")
        DGV.Columns("rate").DisplayIndex = 3
        DGV.Columns("rate").Width = 100
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("rate").DefaultCellStyle.ForeColor = Color.White
        DGV.Columns("rate").DefaultCellStyle.BackColor = Color.Green


        ' The DataTable outlives the Using block, so rows are added to the grid after the
        ' connection has been disposed.
        Dim T As New DataTable
        Using OleConn As New OleDbConnection
            OleConn.ConnectionString = connectionString
            OleConn.Open()
            Dim OleCmd As New OleDbCommand
            OleCmd.Connection = OleConn
            OleCmd.CommandText = "select * from items order by billname"
            Dim da As New OleDbDataAdapter(OleCmd)
            da.Fill(T)
        End Using


        ' This counter starts at 1, so the 2nd, 4th and later even rows get the shaded background.
        Dim row As Integer = 1
        For Each r As DataRow In T.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("billname").Value = r("billname")
                ' The "high" column shows rateb, "low" shows ratec and "rate" shows ratea.
                .Cells("high").Value = r("rateb")
                .Cells("low").Value = r("ratec")
                .Cells("rate").Value = r("ratea")
                If row Mod 2 = 0 Then
                    ' With the black background (0,0,0) this gives (15,15,15), a slightly lighter
                    ' grey band. The "rate" cell is left out and keeps its green column
                    ' background.
                    .Cells("billname").Style.BackColor = ColorTranslator.FromOle(RGB(DGV.BackgroundColor.R + 15, DGV.BackgroundColor.G + 15, DGV.BackgroundColor.B + 15))
                    .Cells("high").Style.BackColor = ColorTranslator.FromOle(RGB(DGV.BackgroundColor.R + 15, DGV.BackgroundColor.G + 15, DGV.BackgroundColor.B + 15))
                    .Cells("low").Style.BackColor = ColorTranslator.FromOle(RGB(DGV.BackgroundColor.R + 15, DGV.BackgroundColor.G + 15, DGV.BackgroundColor.B + 15))
                End If
            End With
            row += 1
        Next

    End Sub

End Class
