Imports System.Data.OleDb

''' <summary>
''' Water Works > Customers: the list of waterbills customers. Enter or F3 opens the customer in
''' WaterWorksCustomerForm, F2 creates one, Escape goes back to the window named in meLoadFrom.
''' meLoadAs "EditSeries" or "EditHindi" turns the list into an editing sheet for the series and
''' serial numbers, or for the Hindi name and address, saving each cell as it is left.
''' </summary>
Public Class WaterWorksCustomerListForm
    Public meLoadFrom As String = String.Empty
    Public meLoadAs As String = String.Empty
    Public myDt As DataTable
    Dim mySearch As String = String.Empty

    ' Grid columns: the columns of waterbills shown, and the ones each editing mode opens.
    Shared ReadOnly listCols() As String = {"cno", "name", "fname", "add", "city", "mobile", "status", "type", "series", "s_no"}
    Shared ReadOnly hindiCols() As String = {"hcname", "hfname", "hadd1", "hadd2", "hcity"}
    Shared ReadOnly seriesCols() As String = {"series", "s_no"}

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WaterWorksCustomerListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2
        If meLoadAs = "EditSeries" Then
            lblTitle.Text = "CUSTOMERS - SERIES EDITING"
        ElseIf meLoadAs = "EditHindi" Then
            lblTitle.Text = "CUSTOMERS - HINDI EDITING"
        End If
        MainMdi.ssCommand.Text = IIf(meLoadAs = "EditSeries" Or meLoadAs = "EditHindi", "Type to edit, Esc-Exit", "F2-Create  F3/Enter-Edit  Esc-Exit")
    End Sub

    ''' <summary>
    ''' Reloads myDt from waterbills (every column, as WaterWorksCustomerForm reads it) and the
    ''' grid from myDt, keeping the current row where it can.
    ''' </summary>
    Public Sub Load_Members()
        Dim curIndex As Integer = If(DGV.CurrentRow Is Nothing, 0, DGV.CurrentRow.Index)
        myDt = New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim da As New OleDbDataAdapter("select * from waterbills order by val(cno)", cn)
            da.Fill(myDt)
        End Using

        Dim cols As New List(Of String)(listCols)
        If meLoadAs = "EditHindi" Then cols.AddRange(hindiCols)
        DGV.Columns.Clear()
        For Each c As String In cols
            DGV.Columns.Add(c, c.ToUpper)
            DGV.Columns(c).ReadOnly = Not ((meLoadAs = "EditSeries" And Array.IndexOf(seriesCols, c) >= 0) Or (meLoadAs = "EditHindi" And Array.IndexOf(hindiCols, c) >= 0))
        Next
        DGV.Columns.Add("id", "id")
        DGV.Columns("id").Visible = False
        DGV.Columns("name").Width = 220
        DGV.Columns("add").Width = 220
        For Each r As DataRow In myDt.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                For Each c As String In cols
                    .Cells(c).Value = IIf(c = "cno", Val(r(c) & String.Empty), r(c) & String.Empty)
                Next
                .Cells("id").Value = r("id") & String.Empty
            End With
        Next
        FormatDataGridView(DGV, StyleGrid.Bold, Color.White, "Courier New", Color.Navy, Color.Blue, Color.White, 0)
        DGV.ColumnHeadersVisible = True
        DGV.ScrollBars = ScrollBars.Both
        If meLoadAs = "EditSeries" Or meLoadAs = "EditHindi" Then
            DGV.SelectionMode = DataGridViewSelectionMode.CellSelect
            DGV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        End If
        If DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(Math.Min(curIndex, DGV.Rows.Count - 1)).Cells(IIf(meLoadAs = "EditHindi", "hcname", IIf(meLoadAs = "EditSeries", "series", "cno")))
        End If
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim editing As Boolean = (meLoadAs = "EditSeries" Or meLoadAs = "EditHindi")
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf Not editing And e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            WaterWorksCustomerForm.myDt = myDt
            WaterWorksCustomerForm.meLoadAs = "new"
            WaterWorksCustomerForm.meLoadFrom = Me.Name
            WaterWorksCustomerForm.Show()
            WaterWorksCustomerForm.txtStatus.Focus()
        ElseIf Not editing And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.Enter) And DGV.CurrentRow IsNot Nothing Then
            Me.Enabled = False
            WaterWorksCustomerForm.myDt = myDt
            WaterWorksCustomerForm.meLoadAs = "modify"
            WaterWorksCustomerForm.meLoadFrom = Me.Name
            WaterWorksCustomerForm.cid = Val(DGV.Item("cno", DGV.CurrentRow.Index).Value & String.Empty)
            WaterWorksCustomerForm.Show()
            WaterWorksCustomerForm.Load_CustomerInfo()
            WaterWorksCustomerForm.txtStatus.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Outside the editing modes, typing looks a customer up: digits by computer number, letters
    ''' by the start of the name; Backspace takes the last character off.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If meLoadAs = "EditSeries" Or meLoadAs = "EditHindi" Then Exit Sub
        If e.KeyChar = ChrW(8) Then
            If mySearch.Length > 0 Then mySearch = mySearch.Substring(0, mySearch.Length - 1)
        ElseIf Char.IsLetterOrDigit(e.KeyChar) Or e.KeyChar = " "c Then
            mySearch &= e.KeyChar
        Else
            Exit Sub
        End If
        lblSearch.Text = mySearch
        If mySearch.Length = 0 Then Exit Sub
        Dim byNo As Boolean = IsNumeric(mySearch)
        For Each r As DataGridViewRow In DGV.Rows
            Dim v As String = r.Cells(IIf(byNo, "cno", "name")).Value & String.Empty
            If v.StartsWith(mySearch, StringComparison.OrdinalIgnoreCase) Then
                DGV.CurrentCell = r.Cells("cno")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' In the editing modes each edited cell is written back to its customer's waterbills row.
    ''' </summary>
    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        Dim col As String = DGV.Columns(e.ColumnIndex).Name
        Dim allowed As String() = IIf(meLoadAs = "EditHindi", hindiCols, IIf(meLoadAs = "EditSeries", seriesCols, New String() {}))
        If Array.IndexOf(allowed, col) < 0 Then Exit Sub
        Dim value As String = DGV.Item(e.ColumnIndex, e.RowIndex).Value & String.Empty
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("update waterbills set " & col & "=? where id=?", cn)
            cmd.Parameters.AddWithValue("@value", value)
            cmd.Parameters.AddWithValue("@id", DGV.Item("id", e.RowIndex).Value & String.Empty)
            cmd.ExecuteNonQuery()
        End Using
        For Each r As DataRow In myDt.Select("id='" & Replace(DGV.Item("id", e.RowIndex).Value & String.Empty, "'", "''") & "'")
            r(col) = value
        Next
    End Sub
End Class
